' Holds global state and helper routines for the program. The module fields hold the OLE DB
' connections, format strings, flags and a Word application reference, which other code reads and
' sets; IsLanguagePresent depends on ConLanguage and m_FileExt being assigned before it runs. The
' functions check network reachability, the Windows version, WMI values, user and domain names and
' a drive serial; they also map color names, send SMTP mail, stretch a bitmap into a PictureBox,
' and pass a string to a hashing routine chosen by THastType. The Win32 declarations bind the ANSI
' entry points.
Imports System.Data.OleDb
Imports System.Security
Imports System.Security.Permissions
Imports System.Management
Imports Microsoft.Office.Interop

Module mCigar
    ' Specifier type of hashing to use
    Public Enum THastType
        htSHA1AA1
        htSHA1AA2
        htMD5AA1
        htMD5AA2
        htMD5AB1
        htMD5AB2
    End Enum

    ''' <summary>
    ''' Each Declare names the ANSI "A" export, so String arguments are marshalled as ANSI text.
    ''' </summary>
    Public Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, _
    ByVal pVolumeNameBuffer As String, ByVal nVolumeNameSize As Long, ByVal lpVolumeSerialNumber As Long, _
    ByVal lpMaximumComponentLength As Long, ByVal lpFileSystemFlags As Long, ByVal lpFileSystemNameBuffer As String, _
    ByVal nFileSystemNameSize As Long) As Long

    Public Declare Function SendMessageByNum Lib "user32" Alias "SendMessageA" _
   (ByVal hwnd As Long, ByVal wMsg As Long, _
    ByVal wParam As Long, ByVal lParam As Long) As Long

    Public Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByVal nSize As Long) As Long

    Private Declare Function RegQueryValueEx Lib "advapi32.dll" Alias "RegQueryValueExA" _
             (ByVal hKey As Long, _
              ByVal lpValueName As String, _
              ByVal lpReserved As Long, _
              ByVal lpType As Long, _
              ByVal lpData As String, _
              ByVal lpcbData As Long) As Long

    Public Declare Function GetUserDefaultLangID Lib "kernel32" () As Integer

    Public Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" _
          (ByVal hKey As Long, _
           ByVal lpSubKey As String, _
           ByVal ulOptions As Long, _
           ByVal samDesired As Long, _
           ByRef phkResult As Long) As Long
    Public Declare Function RegOpenKey Lib "advapi32.dll" Alias "RegOpenKeyA" (ByVal hKey As Long, ByVal lpSubKey As String, ByVal phkResult As Long) As Long

    Public Declare Function GetLocaleInfo Lib "kernel32" Alias "GetLocaleInfoA" (ByVal Locale As Long, ByVal LCType As Long, ByVal lpLCData As String, ByVal cchData As Long) As Long

    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" _
        (ByVal hwnd As Long, _
        ByVal lpOperation As String, _
        ByVal lpFile As String, _
        ByVal lpParameters As String, _
        ByVal lpDirectory As String, _
        ByVal nShowCmd As Long) _
        As Long

    ''' <summary>
    ''' These connections are shared across the program. ConLanguage must be assigned before
    ''' IsLanguagePresent runs; the adapter's Fill opens it if it is closed and restores its state
    ''' afterwards.
    ''' </summary>
    Public ConCigars As OleDb.OleDbConnection
    Public ConLanguage As OleDb.OleDbConnection
    Public m_strDateFormat As String
    Public m_strTimeFormat As String
    Public m_NewRecord As Boolean
    Public I As Integer
    Public m_Path As String
    Public m_strDatabaseLanguage As String
    Public m_ProgramInvalid As Boolean
    Public m_TrialEnd As Boolean
    Public m_OutlookInstalled As Boolean
    Public m_FirstTimeUsed As Boolean
    Public m_wdApp As Word.Application
    ''' <summary>
    ''' IsLanguagePresent appends this value, inside double quotes, directly after the table name in
    ''' its query.
    ''' </summary>
    Public m_FileExt As String
    Public m_iWhichForm As Long
    Public m_strConnect As String

    Public Function IsConnectionAvailable() As Boolean
        ' Returns True if connection is available 
        Dim objUrl As New System.Uri("http://www.microsoft.com/")
        ' Setup WebRequest
        Dim objWebReq As System.Net.WebRequest
        ' Create only builds the request; nothing goes over the network until GetResponse is
        ' called.
        objWebReq = System.Net.WebRequest.Create(objUrl)
        Dim objResp As System.Net.WebResponse
        Try
            ' Attempt to get response and return True
            objResp = objWebReq.GetResponse
            objResp.Close()
            objWebReq = Nothing
            Return True
        Catch ex As Exception
            ' Error, exit and return False
            Return False
        End Try
    End Function

    Public Function FindWindows() As String
        Dim iMajor, iMinor As Integer
        iMajor = System.Environment.OSVersion.Version.Major
        iMinor = System.Environment.OSVersion.Version.Minor
        ' Maps the OS major.minor pair to a name: for example, 6.1 gives "Microsoft Windows 7",
        ' while any pair not listed, such as 6.2 or 10.0, gives "Unknown System".
        If iMajor = 4 And iMinor = 0 Then
            Return "Microsoft Windows NT"
        ElseIf iMajor = 5 And iMinor = 0 Then
            Return "Microsoft Windows 2000"
        ElseIf iMajor = 5 And iMinor = 1 Then
            Return "Microsoft Windows XP"
        ElseIf iMajor = 5 And iMinor = 2 Then
            Return "Microsoft Server 2003"
        ElseIf iMajor = 6 And iMinor = 0 Then
            Return "Microsoft Windows Vista"
        ElseIf iMajor = 6 And iMinor = 1 Then
            Return "Microsoft Windows 7"
        Else
            Return "Unknown System"
        End If
    End Function

    ''' <summary>
    ''' Returns the property value from the first instance of the WMI class that yields one. It
    ''' returns an empty string if the class has no instances or none of them has a usable value.
    ''' </summary>
    Public Function identifier(ByVal wmiClass As String, ByVal wmiProperty As String) As String
        Dim result As String = ""
        Dim mc As New ManagementClass(wmiClass)
        Dim moc As ManagementObjectCollection = mc.GetInstances()
        For Each mo As ManagementObject In moc
            If result = "" Then
                Try
                    ' If the property is missing or its value is Nothing, the lookup or ToString
                    ' throws; the empty Catch swallows the error and the loop moves on to the next
                    ' instance.
                    result = mo(wmiProperty).ToString()
                    Exit For
                Catch
                End Try
            End If
        Next
        Return result
    End Function

    Public Function SelectColors(ByVal strColor As String) As Color
        'Check to see if the color selected is a known color
        Dim StrColorCode As Color = Color.FromName(strColor)
        If StrColorCode.A < 255 Then
            StrColorCode = Color.White
        End If
        SelectColors = StrColorCode
    End Function

    Public Sub SendMailMessage(from As String, recepient As String, bcc As String, cc As String, subject As String, body As String, Client As String)
        'Using System.Net.Mail.MailMessage
        Dim Message As New System.Net.Mail.MailMessage()
        Message.From = (New System.Net.Mail.MailAddress(from))
        Message.[To].Add(New System.Net.Mail.MailAddress(recepient))
        ' VB string comparison treats Nothing as equal to String.Empty, so a Nothing address makes
        ' this test False without an exception, even though And evaluates both sides.
        If bcc IsNot Nothing And bcc <> String.Empty Then
            Message.Bcc.Add(New System.Net.Mail.MailAddress(bcc))
        End If

        If cc IsNot Nothing And cc <> String.Empty Then
            Message.CC.Add(New System.Net.Mail.MailAddress(cc))
        End If

        Message.Subject = subject
        Message.Body = body
        Message.IsBodyHtml = True

        Message.Priority = System.Net.Mail.MailPriority.Normal

        'Change the client to the one of the outlook being installed in your system
        Dim smtp As New System.Net.Mail.SmtpClient(Client)
        smtp.Send(Message)
    End Sub

    Public Sub StretchSourcePictureFromPicture(ByVal picSrc As Bitmap, ByVal picDest As PictureBox)
        Dim bm1 As Bitmap
        Dim gr1 As Graphics
        ' Any error in the steps below is skipped silently and execution resumes at the next line.
        ' A failure, such as a zero-size PictureBox, can therefore leave the control without a new
        ' image.
        On Error Resume Next
        ' Make a Bitmap to hold the result. The original image is
        ' too small. Enlarge it to fill the PictureBox.
        bm1 = New Bitmap(picDest.Width, picDest.Height)

        ' Associate a Graphics object with the Bitmap.
        gr1 = Graphics.FromImage(bm1)
        ' Draw a stretched image.
        gr1.DrawImage(picSrc, 0, 0, bm1.Width + 1, bm1.Height + 1)
        ' Display the result.
        picDest.Image = bm1
        ' Only the Graphics object is disposed here; the bitmap stays in use as the PictureBox
        ' image.
        gr1.Dispose()
    End Sub

    Public Function IsLanguagePresent(ByVal strRecord As String, ByVal strLanguage As String) As Boolean
        Dim i As Integer
        Dim strSQL As String
        Dim adpLanguage As OleDbDataAdapter
        Dim dsetLanguage As DataSet

        Try
            'Process Master Language files

            strSQL = "SELECT * FROM " & strRecord
            ' The SQL text is strRecord with m_FileExt appended inside double quotes, with no
            ' space between them.
            strSQL = strSQL & """" & m_FileExt & """"

            adpLanguage = New OleDbDataAdapter(strSQL, ConLanguage)
            dsetLanguage = New DataSet()
            adpLanguage.Fill(dsetLanguage, "Language")

            If dsetLanguage.Tables("Language").Rows.Count > 0 Then
                For i = 0 To dsetLanguage.Tables("Language").Rows.Count - 1
                    'Available User Languages
                    If dsetLanguage.Tables("Language").Rows(i)("Language").ToString = strLanguage Then
                        IsLanguagePresent = True
                        dsetLanguage.Dispose()
                        dsetLanguage = Nothing
                        adpLanguage.Dispose()
                        adpLanguage = Nothing
                        Exit Function
                    End If
                Next
            End If
            dsetLanguage.Dispose()
            dsetLanguage = Nothing
            adpLanguage.Dispose()
            adpLanguage = Nothing
            IsLanguagePresent = False
        Catch ex As Exception
            ' Any failure, such as a missing table or an unassigned ConLanguage, returns False, so
            ' a query error cannot be told apart from an absent language.
            IsLanguagePresent = False
        End Try
    End Function

    Public Function GetDomainName() As String
        Return System.Environment.UserDomainName
    End Function

    Public Function GetLoginName() As String
        Return System.Environment.UserName
    End Function

    Public Function GetHDSerial(Optional ByVal strDrive As String = "C:\") As String
        Dim disk As System.Management.ManagementObject = _
            New System.Management.ManagementObject("Win32_LogicalDisk.DeviceID=""" & "C:" & """")
        Dim diskPropertySerial As System.Management.PropertyData = _
            disk.Properties("VolumeSerialNumber")
        ' WMI errors raised while reading the disk object are not caught here and reach the
        ' caller.
        Return diskPropertySerial.ToString
    End Function

    Public Function Hash(ByRef strHashThis As String) As String

        ' hashType is fixed here, so the first Case is the one taken; changing this assignment is
        ' what selects another routine.
        Dim hashType As MyCigars.mCigar.THastType = MyCigars.mCigar.THastType.htSHA1AA1

        Select Case hashType
            Case MyCigars.mCigar.THastType.htSHA1AA1
                Return MyCigars.modSHA1.SHA1AA1Hash(strHashThis)
                ' ---
            Case MyCigars.mCigar.THastType.htSHA1AA2
                Return MyCigars.modSHA1.SHA1AA2Hash(strHashThis)
                ' ---
            Case MyCigars.mCigar.THastType.htMD5AA1
                Return MyCigars.modMD5.MD5AA1Hash(strHashThis)
                ' ---
            Case MyCigars.mCigar.THastType.htMD5AA2
                Return MyCigars.modMD5.MD5AA2Hash(strHashThis)
                ' ---
            Case MyCigars.mCigar.THastType.htMD5AB1
                Return MyCigars.modMD5.MD5AB1Hash(strHashThis)
                ' ---
            Case MyCigars.mCigar.THastType.htMD5AB2
                Return MyCigars.modMD5.MD5AB2Hash(strHashThis)
                ' ---
            Case Else
                Return MyCigars.modSHA1.SHA1AA1Hash(strHashThis)
        End Select

    End Function

End Module
