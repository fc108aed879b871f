''' <summary>
''' Runs each helper once as a demonstration. A business number is printed only when its check
''' passes. It also formats a phone number, validates a barcode, round-trips text through DES,
''' prints this machine's identifiers and opens a web page.
''' </summary>
Module Program
    Sub Main()
        Dim saUp As String = Nothing
        If DataVerify.FormatSaUpNumb("1234567891", saUp) Then Console.WriteLine("Business number: " & saUp)
        Console.WriteLine("Phone: " & DataVerify.FormatTelNumb("0212345678"))
        Console.WriteLine("Barcode 8801234567893 valid: " & DataVerify.BarCodeCheck("8801234567893"))

        ' DES takes an eight-byte key, and the tests show that a seven-byte key is refused.
        Dim key As Byte() = Text.Encoding.ASCII.GetBytes("12345678")
        Dim cipher As String = Crypto.EncryptDES("hello", key)
        Console.WriteLine("DES: " & cipher & " -> " & Crypto.DecryptDES(cipher, key))

        Dim pc As New MyPC()
        Console.WriteLine("MAC address: " & pc.GetMacAddress())
        Console.WriteLine("Drive / serial: " & pc.GetDriveSerialNumber("/"))
        Console.WriteLine("OS type code: " & pc.GetOSTypeCode())

        GoWebPage("http://www.vendor.example")
    End Sub
End Module
