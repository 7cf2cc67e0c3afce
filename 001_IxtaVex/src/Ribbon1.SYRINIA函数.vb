' Ten ribbon button handlers each start a worksheet function call in the active cell and then hand
' the user to Excel's function wizard to supply the arguments. They all read one shared value,
' IxtaVex.Msg, at click time. Each handler compares it only with its own key, so the value decides
' whether that handler installs the add-in before it writes the formula. The order inside every
' handler is fixed: the optional install, then the formula text, then the wizard. Errors are
' suppressed throughout, so a click always ends with the wizard call.
Imports Microsoft.Office.Core

''' <summary>
''' Every button handler follows one pattern. The add-in is installed only when IxtaVex.Msg
''' equals "Chạy " plus that button's function name. The cell always gets the same partial
''' formula, and the function wizard always opens afterwards.
''' </summary>
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Starts =SYRINIACheckHIDName( in the active cell and opens the wizard on it.
    ''' </summary>
    Private Sub btnCheckHIDName_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' With Resume Next, any failure is silent. This covers the add-in not being found, the
        ' install being refused, or the cell rejecting the text. The handler carries on to the
        ' next statement, and nothing is reported to the user.
        On Error Resume Next
        ' Msg is whatever other code last stored there. Any value that is not exactly this key,
        ' including another handler's key, falls to Case Else.
        Select Case IxtaVex.Msg
            Case "Chạy SYRINIACheckHIDName"
                ' The install comes before the formula is written, so on a matching key the add-in
                ' is loaded by the time the cell receives the function name. If Add raises an
                ' error, Installed is not set and execution moves on to the formula line.
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                ' The text stops at the open parenthesis, with no arguments or closing bracket.
                ' Filling in the rest is left to the wizard opened below.
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIACheckHIDName("

            ' Both branches write identical text, so Msg changes only whether the install runs,
            ' not what the cell receives.
            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIACheckHIDName("

        End Select

        ' This runs after either branch, and also after a suppressed error. The wizard therefore
        ' opens on the active cell whether or not the install or the formula write succeeded.
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()

    End Sub

    ''' <summary>
    ''' This is the same pattern as the handler above, keyed on "Chạy SYRINIACheckHIDPass".
    ''' </summary>
    Private Sub btnCheckHIDPass_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Select Case IxtaVex.Msg
            Case "Chạy SYRINIACheckHIDPass"
                ' This is the same file name as in the first handler. Every handler installs the
                ' one HBGVNExcel.xla, so renaming it means editing each Add call.
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIACheckHIDPass("

            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIACheckHIDPass("

        End Select

        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()

    End Sub

    ''' <summary>
    ''' This handler writes =HBGHIDMapping(, the only function name here without the SYRINIA prefix.
    ''' A Msg of "Chạy SYRINIAHBGHIDMapping" would therefore fall to Case Else.
    ''' </summary>
    Private Sub btnHIDMapping_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Select Case IxtaVex.Msg
            ' This key uses the SYRINIA prefix, not SYRINIA, so Msg must name HBGHIDMapping
            ' exactly.
            Case "Chạy HBGHIDMapping"
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=HBGHIDMapping("

            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=HBGHIDMapping("

        End Select

        ' The wizard still opens when Msg did not match, with the add-in left in whatever state it
        ' was already in.
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' This handler installs only for "Chạy SYRINIAGetGiaCongViecBHLD". The text after "Chạy " must
    ''' match the formula name exactly for the install to happen.
    ''' </summary>
    Private Sub btnGetGiaCongViecBHLD_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Select Case IxtaVex.Msg
            Case "Chạy SYRINIAGetGiaCongViecBHLD"
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAGetGiaCongViecBHLD("

            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAGetGiaCongViecBHLD("

        End Select

        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' The key and formula name differ from the handler above only in the suffix HIDExcluded. A Msg
    ''' meant for one of them never triggers the install in the other.
    ''' </summary>
    Private Sub btnGetGiaCongViecHIDExcluded_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Select Case IxtaVex.Msg
            Case "Chạy SYRINIAGetGiaCongViecHIDExcluded"
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAGetGiaCongViecHIDExcluded("

            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAGetGiaCongViecHIDExcluded("

        End Select

        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' The pattern is the same, keyed on "Chạy SYRINIAKiemTraCodeNS". The install runs only on that
    ''' exact key, and the cell gets =SYRINIAKiemTraCodeNS( either way.
    ''' </summary>
    Private Sub btnKiemTraCodeNS_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Select Case IxtaVex.Msg
            Case "Chạy SYRINIAKiemTraCodeNS"
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAKiemTraCodeNS("

            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAKiemTraCodeNS("

        End Select

        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' This handler is keyed on "Chạy SYRINIACheckBirthdayMonth". Changing the function name means
    ''' changing both the Case string and the two formula strings together.
    ''' </summary>
    Private Sub btnCheckBirthdayMonth_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Select Case IxtaVex.Msg
            Case "Chạy SYRINIACheckBirthdayMonth"
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIACheckBirthdayMonth("

            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIACheckBirthdayMonth("

        End Select

        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' The handler name carries the SYRINIA prefix, but the key and formula use
    ''' SYRINIAChuyenNgayTuoc once, the same way as the other handlers.
    ''' </summary>
    Private Sub btnSYRINIAChuyenNgayTuoc_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Select Case IxtaVex.Msg
            Case "Chạy SYRINIAChuyenNgayTuoc"
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAChuyenNgayTuoc("

            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAChuyenNgayTuoc("

        End Select

        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' This handler is keyed on "Chạy SYRINIAKiemTraNgayNghiViec". With any other Msg it still
    ''' writes =SYRINIAKiemTraNgayNghiViec( and opens the wizard.
    ''' </summary>
    Private Sub btnKiemTraNgayNghiViec_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Select Case IxtaVex.Msg
            Case "Chạy SYRINIAKiemTraNgayNghiViec"
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAKiemTraNgayNghiViec("

            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIAKiemTraNgayNghiViec("

        End Select

        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' The key must match "Chạy SYRINIACheckUnitCode". Adding a button means adding a matching
    ''' key string for it.
    ''' </summary>
    Private Sub btnCheckUnitCode_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        Select Case IxtaVex.Msg
            ' For example, with Msg = "Chạy SYRINIACheckUnitCode" the add-in is installed, the
            ' cell gets =SYRINIACheckUnitCode(, and the wizard opens. With Msg = "Chạy
            ' SYRINIACheckHIDName" the install is skipped, but the same text is written.
            Case "Chạy SYRINIACheckUnitCode"
                Globals.ThisAddIn.Application.AddIns.Add(FileName:="HBGVNExcel.xla").Installed = True
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIACheckUnitCode("

            Case Else
                Globals.ThisAddIn.Application.ActiveCell.Formula = "=SYRINIACheckUnitCode("

        End Select

        ' As in every handler, this is the final step and does not depend on which branch ran.
        Globals.ThisAddIn.Application.Dialogs(Microsoft.Office.Interop.Excel.XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

End Class
