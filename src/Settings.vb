' Stores each setting as a plain text file named after the setting, in a fixed folder under the
' user's local application data. Every property read or write goes straight to disk through
' GetValue or SetValue, and nothing is cached. Both helpers call GetBasePath, which creates the
' folder when it is missing. The string settings come back empty when their file is missing. The
' DateTime settings fall back to 1970-01-01.
Imports System.IO
Public Class Settings
    Private Shared Sub SetValue(name As String, value As String)
        Try
            ' Write failures are swallowed, so a setting that cannot be saved is silently lost.
            File.WriteAllText(Path.Combine(GetBasePath, name), value)
        Catch e As Exception

        End Try
    End Sub
    Private Shared Function GetValue(name As String)
        Try
            ' The function has no declared return type, so it returns Object. A missing or
            ' unreadable file yields String.Empty.
            Return File.ReadAllText(Path.Combine(GetBasePath, name))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Shared Function GetBasePath() As String
        ' This is called on every read and write, so the folder is recreated if it is deleted
        ' while the program runs.
        Dim ret = Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData), "Soldera", "MeasureCarConfigTool")
        If IO.Directory.Exists(ret) = False Then
            IO.Directory.CreateDirectory(ret)
        End If
        Return ret
    End Function
    Public Shared Property firmware_H0_version As String
        Get
            Return GetValue("firmware_H0_version")
        End Get
        Set(value As String)
            SetValue("firmware_H0_version", value)
        End Set
    End Property
    Public Shared Property firmware_H0_path As String
        Get
            Return GetValue("firmware_H0_path")
        End Get
        Set(value As String)
            SetValue("firmware_H0_path", value)
        End Set
    End Property
    Public Shared Property firmware_H0_checked As DateTime
        Get
            Try
                ' The Object string is converted to DateTime here. An empty file or text that does
                ' not parse throws, and the Catch turns that into 1970-01-01.
                Return GetValue("firmware_H0_checked")
            Catch ex As Exception
                Return New DateTime(1970, 1, 1)
            End Try
        End Get
        Set(value As DateTime)
            ' The # characters are not DateTime format specifiers, so they are written literally
            ' around the date and time text.
            SetValue("firmware_H0_checked", value.ToString("#yyyy-MM-dd HH:mm:ss#"))
        End Set
    End Property
    Public Shared Property firmware_TT_version As String
        Get
            Return GetValue("firmware_TT_version")
        End Get
        Set(value As String)
            SetValue("firmware_TT_version", value)
        End Set
    End Property
    Public Shared Property firmware_TT_path As String
        Get
            Return GetValue("firmware_TT_path")
        End Get
        Set(value As String)
            SetValue("firmware_TT_path", value)
        End Set
    End Property
    Public Shared Property firmware_TT_checked As DateTime
        Get
            Try
                Return GetValue("firmware_TT_checked")
            Catch ex As Exception
                Return New DateTime(1970, 1, 1)
            End Try
        End Get
        Set(value As DateTime)
            SetValue("firmware_TT_checked", value.ToString("#yyyy-MM-dd HH:mm:ss#"))
        End Set
    End Property
End Class
