' Ribbon button handlers that each write a string into the active Excel cell and then open Excel's
' built-in Function Wizard dialog. Every handler follows the same sequence. It compares LicenseKey
' with one fixed string. On a match it registers and installs an Excel add-in whose file name is
' built from character codes, then writes a handler-specific formula. On a mismatch it writes a
' different handler-specific string and leaves the add-in list alone. Shared state is limited to
' LicenseKey, which is only read here, and the host Application reached through Globals.ThisAddIn,
' and every error is suppressed so the dialog is shown whatever happened before it.
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Licensed path order is register add-in, write formula, show dialog, so the add-in is already
    ''' loaded when the formula is entered and the wizard opens on it.
    ''' </summary>
    Private Sub FXcmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' With Resume Next, a failing statement is skipped and the next one runs. Examples are no
        ' active cell because no workbook is open, or an add-in file Excel cannot locate. The
        ' dialog can therefore appear even when nothing was written.
        On Error Resume Next
        ' The same fixed literal is compared in every handler in this file. Changing the accepted
        ' key means editing all ten comparisons together.
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            ' Add returns the add-in entry, and setting Installed to True loads it. If Add raises
            ' an error the whole statement is skipped, so Installed is never set. Every handler
            ' uses the same file name here, so any button pressed in the licensed state installs
            ' the one add-in.
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            ' Assigning Formula overwrites whatever the active cell held before. Only the single
            ' active cell changes, even when a larger range is selected.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(58) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40)
        Else
            ' A mismatched key still changes the cell. It receives this separate string instead of
            ' the licensed formula.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(99) & ChrW(119) & ChrW(57) & ChrW(57) & ChrW(57) & ChrW(57) & ChrW(57) & ChrW(57) & ChrW(57)
        End If
        ' The wizard works on the active cell. It is called after the If block so that both
        ' branches reach it with the cell already written.
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' Same sequence as FXcmd1_Click. The key, add-in file name and dialog are identical; only the
    ''' two cell strings differ.
    ''' </summary>
    Private Sub UIcmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            ' The character list matches the licensed formula in FXcmd1_Click except for two codes
            ' in the middle. The shared start and end are kept.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(85) & ChrW(73) & ChrW(58) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40)
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(119) & ChrW(119) & ChrW(99) & ChrW(119) & ChrW(119) & ChrW(119) & ChrW(119) & ChrW(119) & ChrW(119)
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' Same key test, add-in and dialog as the handlers above, with this button's own pair of cell
    ''' strings.
    ''' </summary>
    Private Sub PFBcmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            ' Differs from the FXcmd1_Click licensed formula only in the three codes after the
            ' shared prefix.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(80) & ChrW(70) & ChrW(66) & ChrW(58) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40)
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(121) & ChrW(110) & ChrW(99) & ChrW(109) & ChrW(100) & ChrW(116) & ChrW(111) & ChrW(97) & ChrW(38)
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' Same sequence as the other handlers. Its licensed formula is the first in the file whose
    ''' character list continues past the code that closes the earlier ones.
    ''' </summary>
    Private Sub JobcostCmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            ' Two extra codes follow the final code used by the shorter formulas above, so this
            ' string is longer by two characters.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(74) & ChrW(105) & ChrW(61) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40) & ChrW(49) & ChrW(41)
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(114) & ChrW(122) & ChrW(114) & ChrW(122) & ChrW(40) & ChrW(122) & ChrW(40) & ChrW(121) & ChrW(107) & ChrW(122) & ChrW(40) & ChrW(121) & ChrW(125) & ChrW(41)
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' Same key test, add-in and dialog. Its unlicensed string is among the shortest in the file at
    ''' seven codes.
    ''' </summary>
    Private Sub CMApprovCmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(67) & ChrW(71) & ChrW(61) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40)
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(43) & ChrW(119) & ChrW(67) & ChrW(103) & ChrW(72) & ChrW(105) & ChrW(103)
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' Same sequence, with a licensed formula that has one more code in its middle section than
    ''' FXcmd1_Click's.
    ''' </summary>
    Private Sub TSQcmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(74) & ChrW(114) & ChrW(110) & ChrW(63) & ChrW(58) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40)
        Else
            ' Unlicensed text for this button, written to the active cell when the key does not
            ' match.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(39) & ChrW(39) & ChrW(39) & ChrW(39) & ChrW(39) & ChrW(36) & ChrW(102) & ChrW(69) & ChrW(69)
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' Same sequence, but both branches build the longest strings in the file. The licensed one
    ''' repeats the add-in-name codes several times within a single formula.
    ''' </summary>
    Private Sub SJDcmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            ' Built as one concatenation. Any single wrong code still produces a string, and the
            ' assignment is simply skipped if Excel rejects it, because errors are suppressed.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(66) & ChrW(68) & ChrW(44) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(66) & ChrW(68) & ChrW(77) & ChrW(101) & ChrW(109) & ChrW(98) & ChrW(101) & ChrW(114) & ChrW(45) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40) & ChrW(50) & ChrW(44) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(66) & ChrW(68) & ChrW(82) & ChrW(97) & ChrW(116) & ChrW(101) & ChrW(45) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40) & ChrW(48) & ChrW(44) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(74) & ChrW(105) & ChrW(61) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40) & ChrW(49) & ChrW(41)
        Else
            ' Unlicensed counterpart of the long formula above. It is only as long as the code
            ' list it is built from.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(119) & ChrW(119) & ChrW(118) & ChrW(110) & ChrW(122) & ChrW(98) & ChrW(115) & ChrW(37) & ChrW(115) & ChrW(102) & ChrW(100) & ChrW(102) & ChrW(96) & ChrW(102) & ChrW(39) & ChrW(115) & ChrW(102) & ChrW(33) & ChrW(40) & ChrW(37) & ChrW(115) & ChrW(102) & ChrW(39) & ChrW(123) & ChrW(123) & ChrW(116) & ChrW(100) & ChrW(109) & ChrW(119) & ChrW(100) & ChrW(37) & ChrW(115) & ChrW(102) & ChrW(100) & ChrW(102) & ChrW(96) & ChrW(102) & ChrW(39) & ChrW(115) & ChrW(102) & ChrW(123) & ChrW(37) & ChrW(115) & ChrW(102) & ChrW(33) & ChrW(40) & ChrW(37) & ChrW(115) & ChrW(102) & ChrW(39) & ChrW(123) & ChrW(99) & ChrW(100) & ChrW(122) & ChrW(110) & ChrW(99) & ChrW(100) & ChrW(119) & ChrW(122) & ChrW(123) & ChrW(40) & ChrW(121) & ChrW(107) & ChrW(122) & ChrW(40) & ChrW(121) & ChrW(125) & ChrW(41)
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' Same sequence as the handlers above. Its licensed string is the only one here that includes
    ''' character codes above 127.
    ''' </summary>
    Private Sub Rowcmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            ' Shares the common prefix with the other licensed formulas, followed by this button's
            ' own codes.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(84) & ChrW(111) & ChrW(100) & ChrW(97) & ChrW(121) & ChrW(115) & ChrW(68) & ChrW(96) & ChrW(200) & ChrW(240) & ChrW(115) & ChrW(101) & ChrW(40)
        Else
            ' Includes control-range and high codes, so the cell may show unusual characters when
            ' the key does not match.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(34) & ChrW(95) & ChrW(139) & ChrW(130) & ChrW(161) & ChrW(25) & ChrW(149) & ChrW(138) & ChrW(127) & ChrW(8)
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' Same key test, add-in and dialog, with this button's own pair of strings.
    ''' </summary>
    Private Sub Currencycmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(67) & ChrW(117) & ChrW(114) & ChrW(114) & ChrW(101) & ChrW(110) & ChrW(99) & ChrW(121) & ChrW(45) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40)
        Else
            ' Unlicensed string of thirteen codes, written to the active cell in place of the
            ' licensed formula.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(45) & ChrW(119) & ChrW(132) & ChrW(130) & ChrW(144) & ChrW(141) & ChrW(146) & ChrW(132) & ChrW(141) & ChrW(130) & ChrW(138) & ChrW(130) & ChrW(136)
        End If
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()
    End Sub

    ''' <summary>
    ''' Final handler, following the same sequence as the rest.
    ''' </summary>
    Private Sub PercentMargincmd1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        On Error Resume Next
        If LicenseKey = ChrW(134) & ChrW(224) & ChrW(240) & ChrW(197) & ChrW(224) & ChrW(202) & ChrW(202) Then
            Globals.ThisAddIn.Application.AddIns.Add(ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(120) & ChrW(108) & ChrW(97)).Installed = True
            ' Shares the common prefix, then this button's own codes. It ends with the same
            ' three-code tail used by several handlers above.
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(61) & ChrW(72) & ChrW(66) & ChrW(71) & ChrW(101) & ChrW(120) & ChrW(99) & ChrW(101) & ChrW(108) & ChrW(46) & ChrW(80) & ChrW(77) & ChrW(97) & ChrW(114) & ChrW(103) & ChrW(105) & ChrW(110) & ChrW(45) & ChrW(72) & ChrW(97) & ChrW(97) & ChrW(40)
        Else
            Globals.ThisAddIn.Application.ActiveCell.Formula = ChrW(95) & ChrW(122) & ChrW(108) & ChrW(114) & ChrW(102) & ChrW(95) & ChrW(125) & ChrW(119) & ChrW(102) & ChrW(107) & ChrW(112) & ChrW(38)
        End If
        ' As in every other handler, the dialog call sits outside the If, so it runs for both
        ' licensed and unlicensed clicks.
        Globals.ThisAddIn.Application.Dialogs(XlBuiltInDialog.xlDialogFunctionWizard).Show()

    End Sub

End Class
