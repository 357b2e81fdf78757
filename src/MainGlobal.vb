' Shares one SerialPort and one Boolean flag across the whole program.
Imports System.IO.Ports

Module MainGlobal
    Public USB_Port As SerialPort
    Public IsTT As Boolean
End Module
