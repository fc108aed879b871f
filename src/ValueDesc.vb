''' <summary>
''' Pairs any value with display text that ToString returns, so a list that shows objects by
''' ToString displays the description while Value keeps the underlying data.
''' </summary>
Public Class ValueDesc
    Private m_Value As Object
    Private m_Description As String

    Public ReadOnly Property Value() As Object
        Get
            Return Me.m_Value
        End Get
    End Property


    Public ReadOnly Property Description() As String
        Get
            Return Me.m_Description
        End Get
    End Property


    Public Sub New(ByVal NewValue As Object, ByVal NewDescription As String)
        Me.m_Value = NewValue
        Me.m_Description = NewDescription
    End Sub

    Public Overrides Function ToString() As String
        Return Me.m_Description
    End Function
End Class
