Imports Microsoft.Win32
Imports Xunit

Public Class ConfigTests
    <Fact>
    Public Sub OkSavesTheCheckboxesAndCancelLeavesThem()
        ' My.Settings is one shared instance, so each value is set to False first to give the OK
        ' path something to change.
        Dim settings = Global.WindowsApplication1.My.MySettings.Default
        settings.DirectCall = False : settings.Foreground = False : settings.Grouping = False
        Using wnd As New Config
            wnd.Show()
            ' The form is shown before the boxes are set, so whatever it loads on opening is
            ' overwritten by these values.
            wnd.chkTrigger.Checked = True : wnd.chkVisible.Checked = True : wnd.chkGrouping.Checked = True
            wnd.btnOK.PerformClick()
        End Using
        ' The arrays pair the controls with the settings in order: chkTrigger with DirectCall,
        ' chkVisible with Foreground, chkGrouping with Grouping.
        Assert.Equal({True, True, True}, {settings.DirectCall, settings.Foreground, settings.Grouping})
        Using wnd As New Config
            wnd.Show()
            ' A fresh window loads the values that OK saved into its checkboxes.
            Assert.Equal({True, True, True}, {wnd.chkTrigger.Checked, wnd.chkVisible.Checked, wnd.chkGrouping.Checked})
            wnd.chkTrigger.Checked = False : wnd.chkVisible.Checked = False : wnd.chkGrouping.Checked = False
            wnd.btnCancel.PerformClick()
        End Using
        ' Cancel discarded the unchecked boxes, so the settings still hold True.
        Assert.Equal({True, True, True}, {settings.DirectCall, settings.Foreground, settings.Grouping})
    End Sub

    <Fact>
    Public Sub RegisterExtensionWritesTheFileTypeAndFailsWithoutExtension()
        ' Windows always has Software\Classes; Mono's registry only once something creates it.
        Registry.CurrentUser.CreateSubKey("Software\Classes").Close()
        Using wnd As New Config
            ' The method returns True when it writes the keys and False for an empty extension.
            Assert.True(wnd.registerExtensionForCurrentUser(".xsdtest", "/opt/app/xsd_view.exe", "/opt/app/cg.ico", "xsd2xls"))
            Assert.False(wnd.registerExtensionForCurrentUser("", "/opt/app/xsd_view.exe", "/opt/app/cg.ico", "xsd2xls"))
        End Using
        Using classes = Registry.CurrentUser.OpenSubKey("Software\Classes", True)
            ' The extension key's default value names a file type key made from the extension
            ' without its dot plus "_auto_file", so ".xsdtest" gives "xsdtest_auto_file".
            Assert.Equal("xsdtest_auto_file", classes.OpenSubKey(".xsdtest").GetValue(""))
            Dim fileType = classes.OpenSubKey("xsdtest_auto_file")
            Assert.Equal("xsd2xls", fileType.GetValue("FriendlyTypeName"))
            Assert.Equal("/opt/app/cg.ico", fileType.OpenSubKey("DefaultIcon").GetValue(""))
            ' The command quotes both the program path and %1, so paths with spaces stay one
            ' argument each.
            Assert.Equal("""/opt/app/xsd_view.exe"" ""%1""", fileType.OpenSubKey("shell\open\command").GetValue(""))
            ' Both trees are removed so that a later run starts without these keys.
            classes.DeleteSubKeyTree(".xsdtest")
            classes.DeleteSubKeyTree("xsdtest_auto_file")
        End Using
    End Sub
End Class
