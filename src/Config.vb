Imports System.IO
Imports Microsoft.Win32

Public Class Config


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only OK writes the checkbox states to My.Settings; Cancel closes and leaves the settings
    ''' unchanged.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        My.Settings.DirectCall = chkTrigger.Checked
        My.Settings.Foreground = chkVisible.Checked
        My.Settings.Grouping = chkGrouping.Checked
        Me.Close()
    End Sub

    Private Sub Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkTrigger.Checked = My.Settings.DirectCall
        chkVisible.Checked = My.Settings.Foreground
        chkGrouping.Checked = My.Settings.Grouping
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' BaseDirectory ends with a separator, so plain concatenation gives files in the
        ' application folder.
        Dim Path As String = AppDomain.CurrentDomain.BaseDirectory
        Dim icon_path As String = Path & "cg.ico"
        Dim Translat As String = Path & "xsd_view.exe"

        ' ".xsd" becomes the file type "xsd_auto_file" because the first character is cut off, so
        ' the extension must include its dot. Keys are written under HKEY_CURRENT_USER only. Any
        ' exception returns False, and keys written before it stay in place.
        If (registerExtensionForCurrentUser(".xsd", Translat, icon_path, "xsd2xls")) Then
            MsgBox(".xsd registered")
        Else
            MsgBox(".xsd not registered")
        End If

    End Sub

    ''' <summary>
    ''' Binds a given extension to your application for the current user
    ''' </summary>
    ''' <param name="pExtension">The Extension. Example: .ico</param>
    ''' <param name="pPathOfProgramm">The path to your executable. Example: C:\Programs\My Programm\main.exe</param>
    ''' <param name="pIconPath">The path to the icon that you want to be shown. Example: C:\Programs\My Programm\icon.ico</param>
    ''' <param name="pDescription">The filedescription. Example: How my software named the file.</param>
    ''' <returns>Returns boolean</returns>
    Public Function registerExtensionForCurrentUser(ByVal pExtension As String, ByVal pPathOfProgramm As String, ByVal pIconPath As String, ByVal pDescription As String) As Boolean
        'Try/Catch
        Try

            'Get a new internal file ID
            Dim pFileTypeName As String = pExtension.Substring(1, pExtension.Length - 1) & "_auto_file"

            'Link the file ending (pExtension) to this new ID
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Classes\", True).CreateSubKey(pExtension).SetValue("", pFileTypeName)

            'Get root of new FileID
            Dim pNewFileRoot As RegistryKey = My.Computer.Registry.CurrentUser.CreateSubKey("Software\Classes\" & pFileTypeName)

            'Set required values
            pNewFileRoot.SetValue("FriendlyTypeName", pDescription)
            pNewFileRoot.CreateSubKey("DefaultIcon").SetValue("", pIconPath)
            ' Both the program path and %1 are quoted, so paths containing spaces reach the
            ' program as single arguments; Explorer replaces %1 with the opened file.
            pNewFileRoot.CreateSubKey("shell").CreateSubKey("open").CreateSubKey("command").SetValue("", """" & pPathOfProgramm & """ ""%1""")

            'Now we override all probably already added links by other Programms.
            Dim pKey As RegistryKey
            ' OpenSubKey returns Nothing when the key does not exist; then this step and the next
            ' one are skipped.
            pKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\" & pExtension & "\OpenWithProgids", True)

            'Delete old keys
            If Not IsNothing(pKey) Then
                ' GetValueNames returns an array, so deleting values inside the loop does not
                ' disturb it.
                Dim pValueNames() As String = pKey.GetValueNames()
                For i As Integer = 0 To pValueNames.Length - 1 Step 1
                    pKey.DeleteValue(pValueNames(i))
                Next
            End If

            'Set filetype as first in openwith menu
            pKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\" & pExtension & "\OpenWithList", True)

            If Not IsNothing(pKey) Then
                Dim pValueNames() As String = pKey.GetValueNames()
                For i As Integer = 0 To pValueNames.Length - 1 Step 1
                    'Delete old keys, but don't delete the most recently used list (MRUList)
                    If pValueNames(i) <> "MRUList" Then
                        pKey.DeleteValue(pValueNames(i))
                    End If
                Next

                'Set the new key
                pKey.SetValue("a", pFileTypeName)
                ' MRUList gives the order of the letter-named entries; "a" alone makes this file
                ' type the only and first choice.
                pKey.SetValue("MRUList", "a")
            End If

            'No Exception during Execution
            Return True
        Catch ex As Exception
            'Any Exception occured
            Return False
        End Try

    End Function


End Class
