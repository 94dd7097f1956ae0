' Shared helpers for the Windows Forms screens. They walk control trees to recolor, enable, show
' or clear inputs, give grid cells and columns their editors, check required fields and date
' order, compute amounts, and read or write master and configuration rows through G_objDbClient.
' Required input is marked by color: mode 1 of G_fncSetInputManConfig paints objNeedColor, and
' G_fncNeedCheck and G_fncSheetNeedCheck test only fields of that color. Failed checks report
' through G_fncMsgBox, which also feeds the status label, and return False. SAT001 holds the
' settings that G_fncGetSystemConfig reads and G_fncSetSystemConfig replaces.
Imports System.Text
Imports System.Data.Common
Module modBaseFunction

    ''' <summary>
    ''' Highlights btnButton among the buttons that share its Tag, searching objArgs and every
    ''' nested container. Only controls whose exact type is Button are matched, so a class derived
    ''' from Button is skipped. The clicked button gets objReverceColor, and its siblings are reset
    ''' according to their tag group. Buttons with any other Tag, or with a Tag outside 0 to 9, are
    ''' left as they are.
    ''' </summary>
    Public Function G_fncButtonFocus(ByRef objArgs As Control, ByRef btnButton As Button) As Boolean
        Try
            G_fncButtonFocus = False

            For Each c As Control In objArgs.Controls
                If c.GetType() Is GetType(Button) Then
                    If c.Tag = btnButton.Tag Then
                        ' Example: clicking a button tagged "1" inside a panel paints it
                        ' objReverceColor and paints the panel's other "1" buttons with the
                        ' panel's own BackColor, so they blend into it. Tags "0" and "3" fall back
                        ' to objFuncColor, and the remaining digits fall back to objGroupColor.
                        Select Case c.Tag
                            Case "0", "3"
                                If btnButton.Equals(c) Then
                                    CType(c, Button).BackColor = G_stcUserInfo.objReverceColor
                                Else
                                    CType(c, Button).BackColor = G_stcUserInfo.objFuncColor
                                End If
                            Case "1"
                                If btnButton.Equals(c) Then
                                    CType(c, Button).BackColor = G_stcUserInfo.objReverceColor
                                Else
                                    ' objArgs is the container scanned at this level of the
                                    ' recursion, so an unselected Tag "1" button takes its
                                    ' immediate parent's color, not the color of the top form.
                                    CType(c, Button).BackColor = objArgs.BackColor
                                End If
                            Case "2", "4", "5", "6", "7", "8", "9"
                                If btnButton.Equals(c) Then
                                    CType(c, Button).BackColor = G_stcUserInfo.objReverceColor
                                Else
                                    CType(c, Button).BackColor = G_stcUserInfo.objGroupColor
                                End If
                        End Select
                    End If
                End If

                If c.HasChildren Then
                    ' The nested call's Boolean is not used. An error inside it is rethrown
                    ' through this Try, so the outer call never reaches True.
                    G_fncButtonFocus(c, btnButton)
                End If
            Next

            G_fncButtonFocus = True

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Applies one input mode to every control under objArgs: 0 normal, 1 required, 2 and 3
    ''' disabled, 4 reference only, as in G_fncSetInputManConfig. A container's children are handled
    ''' before the container itself. Input fields get the full color scheme. Lists, buttons, check
    ''' boxes and radio buttons only get Enabled, which is True for modes 0 and 1 and False for
    ''' modes 2, 3 and 4, read-only mode 4 included. Types not listed, such as labels and grids, are
    ''' not touched.
    ''' </summary>
    Public Function G_fncControlEnabled(ByRef objArgs As Control, ByRef bytKind As Byte) As Boolean
        Try

            G_fncControlEnabled = False

            For Each c As Control In objArgs.Controls

                If c.HasChildren Then
                    G_fncControlEnabled(c, bytKind)
                End If

                Select Case True

                    Case TypeOf c Is ISJ.Win.Controls.ComboEx, _
                         TypeOf c Is ISJ.Win.Controls.DateEx, _
                         TypeOf c Is ISJ.Win.Controls.EditEx, _
                         TypeOf c Is ISJ.Win.Controls.MaskEx, _
                         TypeOf c Is ISJ.Win.Controls.NumberEx
                        ' The control goes through as Object and is set late-bound, so each of
                        ' these five types must expose ReadOnly and the two Disabled color
                        ' properties.
                        G_fncSetInputManConfig(c, bytKind)

                    Case TypeOf c Is ISJ.Win.Controls.ListEx
                        CType(c, ISJ.Win.Controls.ListEx).Enabled = _
                               bytKind = 0 OrElse bytKind = 1

                    ' Buttons inside objArgs follow the mode too, so modes 2 to 4 disable every
                    ' button in that container as well as its inputs.
                    Case TypeOf c Is Button
                        CType(c, Button).Enabled = _
                               bytKind = 0 OrElse bytKind = 1

                    Case TypeOf c Is ISJ.Win.Controls.CheckBoxEx
                        CType(c, ISJ.Win.Controls.CheckBoxEx).Enabled = _
                               bytKind = 0 OrElse bytKind = 1

                    Case TypeOf c Is ISJ.Win.Controls.RadioButtonEx
                        CType(c, ISJ.Win.Controls.RadioButtonEx).Enabled = _
                               bytKind = 0 OrElse bytKind = 1

                End Select
            Next

            G_fncControlEnabled = True

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Shows or hides each child of objArgs, nested ones too; objArgs keeps its own Visible value.
    ''' </summary>
    Public Function G_fncControlVisible(ByRef objArgs As Control, ByRef blnVisible As Boolean) As Boolean
        Try

            G_fncControlVisible = False

            For Each c As Control In objArgs.Controls

                c.Visible = blnVisible
                ' The recursion runs even after a child is hidden, so grandchildren carry the new
                ' Visible value too. If the child is later shown by itself, its children keep the
                ' value set here.
                If c.HasChildren Then
                    G_fncControlVisible(c, blnVisible)
                End If
            Next

            G_fncControlVisible = True

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Empties the inputs under objArgs, nested ones too: text, date, number, mask and combo
    ''' fields, the labels that carry a Tag (data, not captions), and grids, to no rows.
    ''' </summary>
    Public Function G_fncClearControl(ByVal objArgs As Control) As Boolean
        ' Only the first matching case runs. A container is therefore descended only when it is
        ' none of the listed input types, and a grid or combo that has child controls is cleared
        ' but not searched.
        For Each c As Control In objArgs.Controls
            Select Case True
                Case TypeOf c Is ISJ.Win.Controls.SheetEx : CType(c, ISJ.Win.Controls.SheetEx).MaxRows = 0
                Case TypeOf c Is ISJ.Win.Controls.DateEx : CType(c, ISJ.Win.Controls.DateEx).Value = Nothing
                Case TypeOf c Is ISJ.Win.Controls.NumberEx : CType(c, ISJ.Win.Controls.NumberEx).Value = Nothing
                ' The combo loses both its selection and any typed text.
                Case TypeOf c Is ISJ.Win.Controls.ComboEx : CType(c, ISJ.Win.Controls.ComboEx).SelectedIndex = -1 : c.Text = ""
                Case TypeOf c Is ISJ.Win.Controls.EditEx, TypeOf c Is ISJ.Win.Controls.MaskEx : c.Text = ""
                ' c.Tag & "" turns a Nothing Tag into "", so only labels given a non-empty Tag are
                ' treated as data and emptied. Caption labels keep their text.
                Case TypeOf c Is ISJ.Win.Controls.LabelEx : If c.Tag & "" <> "" Then c.Text = ""
                Case c.HasChildren : G_fncClearControl(c)
            End Select
        Next
        Return True
    End Function

    ''' <summary>
    ''' Sets the input state of one field late-bound through Object, so objArgs may be any control
    ''' with Enabled, ReadOnly, BackColor, ForeColor, DisabledBackColor and DisabledForeColor. Each
    ''' mode sets all six properties, so switching modes never leaves a color behind from the
    ''' previous mode. Mode 1 paints objNeedColor, the color that G_fncNeedCheck uses to find
    ''' required fields. A bytKind outside 0 to 4 changes nothing and still returns True.
    ''' </summary>
    Public Function G_fncSetInputManConfig(ByRef objArgs As Object, ByRef bytKind As Byte) As Boolean
        Try

            G_fncSetInputManConfig = False

            Select Case bytKind
                Case 0        '基本モード
                    objArgs.Enabled = True
                    objArgs.ReadOnly = False
                    objArgs.BackColor = SystemColors.Window
                    objArgs.ForeColor = SystemColors.WindowText
                    objArgs.DisabledBackColor = SystemColors.Control
                    objArgs.DisabledForeColor = SystemColors.GrayText
                Case 1       '必須モード
                    objArgs.Enabled = True
                    objArgs.ReadOnly = False
                    objArgs.BackColor = G_stcUserInfo.objNeedColor
                    objArgs.ForeColor = SystemColors.WindowText
                    objArgs.DisabledBackColor = SystemColors.Control
                    objArgs.DisabledForeColor = SystemColors.GrayText
                ' Modes 2 and 3 set the same values except DisabledForeColor. Mode 2 keeps
                ' disabled text in WindowText, while mode 3 greys it with GrayText.
                Case 2    '非活性モード
                    objArgs.Enabled = False
                    objArgs.ReadOnly = False
                    objArgs.BackColor = SystemColors.Window
                    objArgs.ForeColor = SystemColors.WindowText
                    objArgs.DisabledBackColor = SystemColors.Control
                    objArgs.DisabledForeColor = SystemColors.WindowText
                Case 3    '活性（書込み禁止）モード
                    objArgs.Enabled = False
                    objArgs.ReadOnly = False
                    objArgs.BackColor = SystemColors.Window
                    objArgs.ForeColor = SystemColors.WindowText
                    objArgs.DisabledBackColor = SystemColors.Control
                    objArgs.DisabledForeColor = SystemColors.GrayText
                ' Unlike modes 2 and 3, the field stays enabled and can still take focus. Its
                ' content is locked by ReadOnly and shown on the Control background.
                Case 4     '参照モード
                    objArgs.Enabled = True
                    objArgs.ReadOnly = True
                    objArgs.BackColor = SystemColors.Control
                    objArgs.ForeColor = SystemColors.WindowText
                    objArgs.DisabledBackColor = SystemColors.Control
                    objArgs.DisabledForeColor = SystemColors.GrayText
            End Select

            G_fncSetInputManConfig = True

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Paints every cell of each row whose text in column intDelFlgCol is exactly "1" with
    ''' objSheetDelRowColor. Rows with any other flag text, blank included, are not repainted, so a
    ''' row whose flag is later cleared keeps the color until something else resets it. The Item
    ''' indexer takes the column first, then the row.
    ''' </summary>
    Public Function G_fncSheetDelRowColor(ByRef eshArgs As GrapeCity.Win.ElTabelle.Sheet, ByRef intDelFlgCol As Integer) As Boolean
        Try

            G_fncSheetDelRowColor = False

            For row As Integer = 0 To eshArgs.MaxRows - 1
                If eshArgs.Item(intDelFlgCol, row).Text = "1" Then
                    For col As Integer = 0 To eshArgs.MaxColumns - 1
                        eshArgs.Item(col, row).BackColor = G_stcUserInfo.objSheetDelRowColor
                    Next
                End If
            Next

            G_fncSheetDelRowColor = True

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Builds a single-line text editor without word wrap and attaches it to one cell, together
    ''' with the cell's IME mode. LengthAsByte is set, so intMaxLength is applied as a byte length.
    ''' blnIsCode adds the "9A@" format; without it no Format is set. The Boolean result is never
    ''' assigned here.
    ''' </summary>
    Public Function G_fncSetTextEditor(ByRef objCell As GrapeCity.Win.ElTabelle.Cell, _
                                       ByRef intMaxLength As Integer, _
                                       ByRef objImeMode As System.Windows.Forms.ImeMode, _
                                       Optional ByRef blnIsCode As Boolean = False) As Boolean
        Try

            Using txtEditor As New GrapeCity.Win.ElTabelle.Editors.TextEditor
                With txtEditor

                    .WordWrap = False
                    .MultiLine = False
                    .LengthAsByte = True
                    .MaxLength = intMaxLength
                    If blnIsCode Then .Format = "9A@"

                    objCell.ImeMode = objImeMode
                    objCell.Editor = txtEditor

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function
    ''' <summary>
    ''' Phone-number cell: a MaxLength of 13 under LengthAsByte, the "#" format and IME disabled.
    ''' The only thing taken from the caller is the cell.
    ''' </summary>
    Public Function G_fncSetTelTextEditor(ByRef objCell As GrapeCity.Win.ElTabelle.Cell) As Boolean
        Try
            Using txtEditor As New GrapeCity.Win.ElTabelle.Editors.TextEditor
                With txtEditor
                    .WordWrap = False
                    .MultiLine = False
                    .LengthAsByte = True
                    .MaxLength = 13
                    .Format = "#"

                    objCell.ImeMode = ImeMode.Disable
                    objCell.Editor = txtEditor
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds the edit format from bytLength and bytDec through G_fncGetFormatString and reuses it
    ''' as the display format, so 9 and 2 give "###,##0.00" in both states. MinValue and MaxValue
    ''' bound the value separately from the format width. IME is disabled because the cell holds
    ''' numbers.
    ''' </summary>
    Public Function G_fncSetNumberEditor(ByRef objCell As GrapeCity.Win.ElTabelle.Cell, _
                                         ByRef bytLength As Byte, _
                                         ByRef bytDec As Byte, _
                                         ByRef decMinValue As Decimal, _
                                         ByRef decMaxValue As Decimal) As Boolean
        Try

            Using numEditor As New GrapeCity.Win.ElTabelle.Editors.NumberEditor
                With numEditor

                    .Format = New GrapeCity.Win.ElTabelle.Editors.NumberFormat(G_fncGetFormatString(bytLength, bytDec), "", "", "-", "", "", "")
                    .DisplayFormat = .Format

                    .MinValue = decMinValue
                    .MaxValue = decMaxValue

                    objCell.ImeMode = ImeMode.Disable
                    objCell.Editor = numEditor

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Fills a combo editor from the table chosen by bytKind (1, 4 or 15, as in
    ''' G_fncSetSupComboEditor) for kind strKindCd, showing VALUE1 of each row. With blnBlank, a
    ''' blank first item with value -1 is added; G_fncSetSupComboValue falls back to index 0 on a
    ''' miss. The kind code is kept in the cell's Tag.
    ''' </summary>
    Public Function G_fncSetSuperiorComboEditor(ByRef objCell As GrapeCity.Win.ElTabelle.Cell, _
                                                ByRef bytKind As Byte, _
                                                ByRef strKindCd As String, _
                                                ByRef blnEditable As Boolean, _
                                                ByRef objImeMode As System.Windows.Forms.ImeMode, _
                                                Optional ByRef blnBlank As Boolean = True) As Boolean
        Try

            Using cboEditor As New GrapeCity.Win.ElTabelle.Editors.SuperiorComboEditor
                With cboEditor

                    .Editable = blnEditable

                    G_fncSetSupComboEditor(bytKind, cboEditor, strKindCd, blnBlank1:=blnBlank)

                    objCell.Tag = strKindCd
                    objCell.Editor = cboEditor
                    objCell.ImeMode = objImeMode

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Makes a cell display-only with a label editor. Both its normal and disabled backgrounds are
    ''' painted objSheetDisabledBackColor, so it looks the same whether the sheet enables it or not.
    ''' </summary>
    Public Function G_fncSetLabelEditor(ByRef objCell As GrapeCity.Win.ElTabelle.Cell) As Boolean
        Try
            Using lblEditor As New GrapeCity.Win.ElTabelle.Editors.LabelEditor
                With lblEditor

                    .WordWrap = False
                    .UseAmpersand = False

                    objCell.Editor = lblEditor
                    objCell.BackColor = G_stcUserInfo.objSheetDisabledBackColor
                    objCell.DisabledBackColor = G_stcUserInfo.objSheetDisabledBackColor

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Applies the caller's mask with a space as the prompt character, so unfilled positions show
    ''' blank. HighlightText.Always highlights the content whenever the editor is entered, and IME
    ''' is disabled.
    ''' </summary>
    Public Function G_fncSetMaskEditor(ByRef objCell As GrapeCity.Win.ElTabelle.Cell, ByRef strFormat As String) As Boolean
        Try
            Using mskEditor As New GrapeCity.Win.ElTabelle.Editors.MaskEditor
                With mskEditor

                    .Format = New GrapeCity.Win.ElTabelle.Editors.MaskFormat(strFormat, "", "")
                    .HighlightText = GrapeCity.Win.ElTabelle.Editors.HighlightText.Always
                    .PromptChar = Chr(32)

                    objCell.ImeMode = ImeMode.Disable
                    objCell.Editor = mskEditor

                End With
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as G_fncSetMaskEditor, but with the fixed mask below. PromptChar is not set here, so
    ''' the editor's default prompt character is kept.
    ''' </summary>
    Public Function G_fncSetZipMaskEditor(ByRef objCell As GrapeCity.Win.ElTabelle.Cell) As Boolean
        Try
            Using mskEditor As New GrapeCity.Win.ElTabelle.Editors.MaskEditor
                With mskEditor

                    .Format = New GrapeCity.Win.ElTabelle.Editors.MaskFormat("\D{3}-\D{4}", "", "")
                    .HighlightText = GrapeCity.Win.ElTabelle.Editors.HighlightText.Always

                    objCell.ImeMode = ImeMode.Disable
                    objCell.Editor = mskEditor

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Column form of the cell overload. The same single-line, byte-length editor and IME mode go
    ''' to eshList.Columns(intCol), so they apply to every row of that column.
    ''' </summary>
    Public Function G_fncSetTextEditor(ByRef eshList As ISJ.Win.Controls.SheetEx, _
                                       ByRef intCol As Integer, _
                                       ByRef intMaxLength As Integer, _
                                       ByRef objImeMode As System.Windows.Forms.ImeMode, _
                                       Optional ByRef blnIsCode As Boolean = False) As Boolean
        Try

            Using txtEditor As New GrapeCity.Win.ElTabelle.Editors.TextEditor
                With txtEditor

                    .WordWrap = False
                    .MultiLine = False
                    .LengthAsByte = True
                    .MaxLength = intMaxLength
                    If blnIsCode Then .Format = "9A@"

                    eshList.Columns(intCol).ImeMode = objImeMode
                    eshList.Columns(intCol).Editor = txtEditor

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function
    ''' <summary>
    ''' Column form of G_fncSetTelTextEditor: MaxLength 13, the "#" format and no IME for the whole
    ''' of column intCol.
    ''' </summary>
    Public Function G_fncSetTelTextEditor(ByRef eshList As ISJ.Win.Controls.SheetEx, ByRef intCol As Integer) As Boolean
        Try
            Using txtEditor As New GrapeCity.Win.ElTabelle.Editors.TextEditor
                With txtEditor
                    .WordWrap = False
                    .MultiLine = False
                    .LengthAsByte = True
                    .MaxLength = 13
                    .Format = "#"

                    eshList.Columns(intCol).ImeMode = ImeMode.Disable
                    eshList.Columns(intCol).Editor = txtEditor
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Column form of G_fncSetNumberEditor. Example: bytLength 5 and bytDec 0 give "##,##0" as both
    ''' the edit and the display format for every row of intCol.
    ''' </summary>
    Public Function G_fncSetNumberEditor(ByRef eshList As ISJ.Win.Controls.SheetEx, _
                                         ByRef intCol As Integer, _
                                         ByRef bytLength As Byte, _
                                         ByRef bytDec As Byte, _
                                         ByRef decMinValue As Decimal, _
                                         ByRef decMaxValue As Decimal) As Boolean
        Try

            Using numEditor As New GrapeCity.Win.ElTabelle.Editors.NumberEditor
                With numEditor

                    .Format = New GrapeCity.Win.ElTabelle.Editors.NumberFormat(G_fncGetFormatString(bytLength, bytDec), "", "", "-", "", "", "")
                    .DisplayFormat = .Format

                    .MinValue = decMinValue
                    .MaxValue = decMaxValue

                    eshList.Columns(intCol).ImeMode = ImeMode.Disable
                    eshList.Columns(intCol).Editor = numEditor

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Column form of G_fncSetSuperiorComboEditor. The kind code goes to the column's Tag, and the
    ''' same item list serves every row.
    ''' </summary>
    Public Function G_fncSetSuperiorComboEditor(ByRef eshList As ISJ.Win.Controls.SheetEx, _
                                                ByRef intCol As Integer, _
                                                ByRef bytKind As Byte, _
                                                ByRef strKindCd As String, _
                                                ByRef blnEditable As Boolean, _
                                                ByRef objImeMode As System.Windows.Forms.ImeMode, _
                                                Optional ByRef blnBlank As Boolean = True) As Boolean
        Try

            Using cboEditor As New GrapeCity.Win.ElTabelle.Editors.SuperiorComboEditor
                With cboEditor

                    .Editable = blnEditable

                    G_fncSetSupComboEditor(bytKind, cboEditor, strKindCd, blnBlank1:=blnBlank)

                    eshList.Columns(intCol).Tag = strKindCd
                    eshList.Columns(intCol).Editor = cboEditor
                    eshList.Columns(intCol).ImeMode = objImeMode

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Column form of G_fncSetLabelEditor. The whole column becomes display-only and is painted
    ''' objSheetDisabledBackColor in both its normal and disabled states.
    ''' </summary>
    Public Function G_fncSetLabelEditor(ByRef eshList As ISJ.Win.Controls.SheetEx, ByRef intCol As Integer) As Boolean
        Try
            Using lblEditor As New GrapeCity.Win.ElTabelle.Editors.LabelEditor
                With lblEditor

                    .WordWrap = False
                    .UseAmpersand = False

                    eshList.Columns(intCol).Editor = lblEditor
                    eshList.Columns(intCol).BackColor = G_stcUserInfo.objSheetDisabledBackColor
                    eshList.Columns(intCol).DisabledBackColor = G_stcUserInfo.objSheetDisabledBackColor

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Column form of G_fncSetMaskEditor, with the caller's mask, a space prompt and IME disabled
    ''' for every row of intCol.
    ''' </summary>
    Public Function G_fncSetMaskEditor(ByRef eshList As ISJ.Win.Controls.SheetEx, ByRef intCol As Integer, ByRef strFormat As String) As Boolean
        Try
            Using mskEditor As New GrapeCity.Win.ElTabelle.Editors.MaskEditor
                With mskEditor

                    .Format = New GrapeCity.Win.ElTabelle.Editors.MaskFormat(strFormat, "", "")
                    .HighlightText = GrapeCity.Win.ElTabelle.Editors.HighlightText.Always
                    .PromptChar = Chr(32)

                    eshList.Columns(intCol).ImeMode = ImeMode.Disable
                    eshList.Columns(intCol).Editor = mskEditor

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Column form of G_fncSetZipMaskEditor, with the same fixed mask and the default prompt
    ''' character.
    ''' </summary>
    Public Function G_fncSetZipMaskEditor(ByRef eshList As ISJ.Win.Controls.SheetEx, ByRef intCol As Integer) As Boolean
        Try
            Using mskEditor As New GrapeCity.Win.ElTabelle.Editors.MaskEditor
                With mskEditor

                    .Format = New GrapeCity.Win.ElTabelle.Editors.MaskFormat("\D{3}-\D{4}", "", "")
                    .HighlightText = GrapeCity.Win.ElTabelle.Editors.HighlightText.Always

                    eshList.Columns(intCol).ImeMode = ImeMode.Disable
                    eshList.Columns(intCol).Editor = mskEditor

                End With
            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Checks one required field. When the field is empty, the method warns, makes objParent
    ''' visible, focuses the field and returns False; otherwise it returns True. A field counts as
    ''' required only while its BackColor equals objNeedColor, so a field in any other mode passes.
    ''' Types other than ComboEx, EditEx, NumberEx and DateEx always pass. objArgs is late-bound and
    ''' must at least expose Visible.
    ''' </summary>
    Public Function G_fncNeedCheck(ByRef objArgs As Object, _
                                   ByRef strTitle As String, _
                                   Optional ByRef blnZeroNg As Boolean = True, _
                                   Optional ByRef idaTime As ISJ.Win.Controls.DateEx = Nothing, _
                                   Optional ByRef objParent As Object = Nothing, _
                                   Optional ByRef blnVisibleOnly As Boolean = False, _
                                   Optional ByRef blnDropDownStyleText As Boolean = False) As Boolean
        Try
            'Visible判定、visibleのみチェックするオプションONでVisible=Falseの場合、次の処理へ行く
            If Not objArgs.Visible And blnVisibleOnly Then Return True

            Select Case True

                Case TypeOf objArgs Is ISJ.Win.Controls.ComboEx
                    ' A DropDownList combo is judged by SelectedIndex; with blnDropDownStyleText
                    ' it must also have non-empty Text. Other combo styles are judged by Text
                    ' alone and get the "enter" wording instead of "select".
                    If CType(objArgs, ISJ.Win.Controls.ComboEx).DropDownStyle = ComboBoxStyle.DropDownList Then
                        'ドロップダウンリスト？
                        If CType(objArgs, ISJ.Win.Controls.ComboEx).BackColor = G_stcUserInfo.objNeedColor _
                            And CType(objArgs, ISJ.Win.Controls.ComboEx).SelectedIndex = -1 Then
                            'ドロップダウンリストの必須チェック
                            G_fncMsgBox(strTitle & "を選択してください。", 48, My.Application.Info.Title)
                            ' objParent is made visible before Focus, because a control inside a
                            ' hidden parent cannot take focus. A disabled field gets the message
                            ' but is not focused.
                            If Not objParent Is Nothing Then objParent.Visible = True
                            If CType(objArgs, ISJ.Win.Controls.ComboEx).Enabled Then CType(objArgs, ISJ.Win.Controls.ComboEx).Focus()
                            Exit Function
                        End If
                        '入力可オプションがTrueの場合
                        If blnDropDownStyleText _
                            AndAlso CType(objArgs, ISJ.Win.Controls.ComboEx).BackColor = G_stcUserInfo.objNeedColor _
                            AndAlso CType(objArgs, ISJ.Win.Controls.ComboEx).Text = "" Then
                            G_fncMsgBox(strTitle & "を選択してください。", 48, My.Application.Info.Title)
                            If Not objParent Is Nothing Then objParent.Visible = True
                            If CType(objArgs, ISJ.Win.Controls.ComboEx).Enabled Then CType(objArgs, ISJ.Win.Controls.ComboEx).Focus()
                            Exit Function
                        End If
                    Else
                        If CType(objArgs, ISJ.Win.Controls.ComboEx).BackColor = G_stcUserInfo.objNeedColor _
                            And CType(objArgs, ISJ.Win.Controls.ComboEx).Text = "" Then
                            'ドロップダウンリストでない場合、入力項目である
                            G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                            If Not objParent Is Nothing Then objParent.Visible = True
                            If CType(objArgs, ISJ.Win.Controls.ComboEx).Enabled Then CType(objArgs, ISJ.Win.Controls.ComboEx).Focus()
                            Exit Function
                        End If
                    End If

                Case TypeOf objArgs Is ISJ.Win.Controls.EditEx
                    '入力項目
                    If CType(objArgs, ISJ.Win.Controls.EditEx).BackColor = G_stcUserInfo.objNeedColor _
                        And CType(objArgs, ISJ.Win.Controls.EditEx).Text = "" Then
                        G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                        If Not objParent Is Nothing Then objParent.Visible = True
                        If CType(objArgs, ISJ.Win.Controls.EditEx).Enabled Then CType(objArgs, ISJ.Win.Controls.EditEx).Focus()
                        Exit Function
                    End If

                ' With blnZeroNg, the default, a value of 0 counts as empty. Example: a required
                ' NumberEx holding 0 fails by default and passes when blnZeroNg is False; an empty
                ' one fails either way.
                Case TypeOf objArgs Is ISJ.Win.Controls.NumberEx
                    '数量項目
                    If CType(objArgs, ISJ.Win.Controls.NumberEx).BackColor = G_stcUserInfo.objNeedColor _
                        And (CType(objArgs, ISJ.Win.Controls.NumberEx).Value Is Nothing _
                        OrElse (CType(objArgs, ISJ.Win.Controls.NumberEx).Value = 0 And blnZeroNg)) Then
                        G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                        If Not objParent Is Nothing Then objParent.Visible = True
                        If CType(objArgs, ISJ.Win.Controls.NumberEx).Enabled Then CType(objArgs, ISJ.Win.Controls.NumberEx).Focus()
                        Exit Function
                    End If

                ' When idaTime is given, objArgs and idaTime form a date-and-time pair, and the
                ' messages say which half is missing: (日付) for the date and (時間) for the time.
                Case TypeOf objArgs Is ISJ.Win.Controls.DateEx
                    '日付項目
                    If CType(objArgs, ISJ.Win.Controls.DateEx).BackColor = G_stcUserInfo.objNeedColor _
                        And CType(objArgs, ISJ.Win.Controls.DateEx).Value Is Nothing Then
                        If idaTime Is Nothing Then
                            G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                        Else
                            G_fncMsgBox(strTitle & "（日付）を入力してください。", 48, My.Application.Info.Title)
                        End If
                        If Not objParent Is Nothing Then objParent.Visible = True
                        If CType(objArgs, ISJ.Win.Controls.DateEx).Enabled Then CType(objArgs, ISJ.Win.Controls.DateEx).Focus()
                        Exit Function

                        'ユーザーコントロールの場合
                    ElseIf Not idaTime Is Nothing Then

                        ' Reached when the date half is filled or not required. A required, empty
                        ' time fails. After that, a half-filled pair fails whatever its colors: a
                        ' time without a date asks for the date, and a date without a time asks
                        ' for the time. So even an optional pair must be entered whole or left
                        ' empty.
                        If idaTime.BackColor = G_stcUserInfo.objNeedColor _
                            And idaTime.Value Is Nothing Then
                            G_fncMsgBox(strTitle & "（時間）を入力してください。", 48, My.Application.Info.Title)
                            If Not objParent Is Nothing Then objParent.Visible = True
                            If idaTime.Enabled Then idaTime.Focus()
                            Exit Function
                        ElseIf CType(objArgs, ISJ.Win.Controls.DateEx).Value Is Nothing And idaTime.Value IsNot Nothing Then
                            G_fncMsgBox(strTitle & "（日付）を入力してください。", 48, My.Application.Info.Title)
                            If Not objParent Is Nothing Then objParent.Visible = True
                            If CType(objArgs, ISJ.Win.Controls.DateEx).Enabled Then CType(objArgs, ISJ.Win.Controls.DateEx).Focus()
                            Exit Function
                        ElseIf CType(objArgs, ISJ.Win.Controls.DateEx).Value IsNot Nothing And idaTime.Value Is Nothing Then
                            G_fncMsgBox(strTitle & "（時間）を入力してください。", 48, My.Application.Info.Title)
                            If Not objParent Is Nothing Then objParent.Visible = True
                            If idaTime.Enabled Then idaTime.Focus()
                            Exit Function

                        End If

                    End If

            End Select

            G_fncNeedCheck = True


        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Checks that the second date is not earlier than the first; equal values pass. The controls
    ''' and titles go into two-element arrays, and the loop starts at index 1 against the last
    ''' filled date, so with two entries it makes one comparison. If either date is empty, or the
    ''' second control is Nothing, True is returned without comparing. idaReserveDt1 itself must not
    ''' be Nothing, because its Value is read directly.
    ''' </summary>
    Public Function G_fncReserveDtCheck(ByRef idaReserveDt1 As ISJ.Win.Controls.DateEx, _
                                        ByRef strReserveDt1 As String, _
                                        ByRef idaReserveDt2 As ISJ.Win.Controls.DateEx, _
                                            ByRef strReserveDt2 As String, _
                                            Optional ByRef objParent As Object = Nothing) As Boolean
        Try

            Dim dtm As GrapeCity.Win.Input.DateTimeEx = Nothing
            Dim dat() As ISJ.Win.Controls.DateEx = New ISJ.Win.Controls.DateEx(1) {}
            Dim str() As String = New String(1) {}

            G_fncReserveDtCheck = False

            dat(0) = idaReserveDt1
            dat(1) = idaReserveDt2

            str(0) = strReserveDt1
            str(1) = strReserveDt2

            If idaReserveDt1.Value IsNot Nothing And idaReserveDt1.Value IsNot Nothing Then
                dtm = idaReserveDt1.Value
            End If

            For col As Integer = 1 To str.Length - 1
                If Not dat(col) Is Nothing AndAlso dat(col).Value IsNot Nothing Then
                    '日付が入力されていれば次の日付との整合性を確認する
                    If Not dtm Is Nothing AndAlso dat(col).Value < dtm Then
                        G_fncMsgBox(str(col) & "の日付が正しくありません。", 48, My.Application.Info.Title)
                        If Not objParent Is Nothing Then objParent.Visible = True
                        If dat(col).Enabled Then dat(col).Focus()
                        Exit Function
                    End If

                    dtm = dat(col).Value
                End If
            Next

            G_fncReserveDtCheck = True


        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Joins a date control and a time control into one value: the date formatted yyyy/MM/dd and
    ''' the time formatted HH:mm are parsed back by UtilDate.ToDate. Example: day D plus 14:30:45
    ''' gives D 14:30, because the seconds are dropped. If either half is empty, the date control's
    ''' value is returned alone, which is Nothing when the date is empty.
    ''' </summary>
    Public Function G_fncSetReserveDt(ByRef idaReserveDt As ISJ.Win.Controls.DateEx, ByRef idaReserveDtTime As ISJ.Win.Controls.DateEx) As GrapeCity.Win.Input.DateTimeEx
        Try
            G_fncSetReserveDt = Nothing

            If (idaReserveDt.Value Is Nothing) OrElse (idaReserveDtTime.Value Is Nothing) Then
                G_fncSetReserveDt = idaReserveDt.Value
            Else
                G_fncSetReserveDt = GrapeCity.Win.Input.DateTimeEx.FromDateTime(ISJ.Common.Utility.UtilDate.ToDate( _
                                            idaReserveDt.Value.ToString("yyyy/MM/dd") & " " & _
                                            idaReserveDtTime.Value.ToString("HH:mm")))
            End If

        Catch ex As Exception

            G_fncSetReserveDt = Nothing
            Throw

        End Try
    End Function
    ''' <summary>
    ''' Sheet counterpart of G_fncNeedCheck for one cell. A cell is required only if its BackColor
    ''' is objNeedColor; any other cell passes at once. The test depends on the cell's editor type,
    ''' and a cell with any other editor, CheckBoxEditor included, passes. On failure Redraw is
    ''' turned on before the message and left on, and focus goes to the sheet, not to the cell.
    ''' </summary>
    Public Function G_fncSheetNeedCheck(ByRef eshSheet As GrapeCity.Win.ElTabelle.Sheet, ByRef objCell As GrapeCity.Win.ElTabelle.Cell, ByRef strTitle As String) As Boolean
        Try
            G_fncSheetNeedCheck = False
            If Not objCell.BackColor = G_stcUserInfo.objNeedColor Then Return True

            Select Case True
                Case TypeOf objCell.Editor Is GrapeCity.Win.ElTabelle.Editors.TextEditor, _
                     TypeOf objCell.Editor Is GrapeCity.Win.ElTabelle.Editors.SuperiorComboEditor
                    If objCell.Text = "" Then
                        eshSheet.Redraw = True
                        G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                        eshSheet.Focus()
                        Exit Function
                    End If

                ' A number cell fails when it is blank or its Value is 0, so zero is never
                ' accepted in a required number cell. In G_fncNeedCheck, blnZeroNg can allow zero.
                Case TypeOf objCell.Editor Is GrapeCity.Win.ElTabelle.Editors.NumberEditor
                    If Not objCell.Text = "" Then
                        If objCell.Value = 0 Then
                            eshSheet.Redraw = True
                            G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                            eshSheet.Focus()
                            Exit Function
                        End If
                    Else
                        eshSheet.Redraw = True
                        G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                        eshSheet.Focus()
                        Exit Function
                    End If

                ' A date cell fails when it is blank, and also when it has text but Value is
                ' Nothing.
                Case TypeOf objCell.Editor Is GrapeCity.Win.ElTabelle.Editors.DateEditor
                    If Not objCell.Text = "" Then
                        If objCell.Value Is Nothing Then
                            eshSheet.Redraw = True
                            G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                            eshSheet.Focus()
                            Exit Function
                        End If
                    Else
                        eshSheet.Redraw = True
                        G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                        eshSheet.Focus()
                        Exit Function
                    End If

                Case TypeOf objCell.Editor Is GrapeCity.Win.ElTabelle.Editors.MaskEditor
                    ' Mask cells are judged by Value, not by Text.
                    If objCell.Value = "" Or objCell.Value Is Nothing Then
                        eshSheet.Redraw = True
                        G_fncMsgBox(strTitle & "を入力してください。", 48, My.Application.Info.Title)
                        eshSheet.Focus()
                        Exit Function
                    End If

                Case TypeOf objCell.Editor Is GrapeCity.Win.ElTabelle.Editors.CheckBoxEditor
                    '未使用

            End Select

            G_fncSheetNeedCheck = True

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Checks a From/To pair of dates for order, ignoring the time of day. Both controls' values
    ''' are truncated to midnight in place, so the caller's controls lose any time part. The order
    ''' test is G_fncReserveDtCheck with strTitle in both positions: equal dates pass, an empty side
    ''' passes, and From 13:00 with To 09:00 on the same day passes once truncated.
    ''' </summary>
    Public Function G_fncDateCompareCheck(ByRef idaFrom As ISJ.Win.Controls.DateEx, ByRef idaTo As ISJ.Win.Controls.DateEx, ByRef strTitle As String) As Boolean
        Try
            G_fncDateCompareCheck = False

            If Not CType(idaFrom, ISJ.Win.Controls.DateEx).Value Is Nothing Then
                CType(idaFrom, ISJ.Win.Controls.DateEx).Value = CType(idaFrom, ISJ.Win.Controls.DateEx).Value.Date
            End If
            If Not CType(idaTo, ISJ.Win.Controls.DateEx).Value Is Nothing Then
                CType(idaTo, ISJ.Win.Controls.DateEx).Value = CType(idaTo, ISJ.Win.Controls.DateEx).Value.Date
            End If
            If Not G_fncReserveDtCheck(idaFrom, strTitle, idaTo, strTitle) Then
                Exit Function
            End If

            G_fncDateCompareCheck = True

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Amount is quantity times unit price, rounded at intPos and then clamped. CEIL uses
    ''' DecCeil, FLOOR uses DecFloor, and any other bytTaxRound uses DecRound. A unit price of
    ''' 0 returns 0 without rounding but still passes through the clamps below.
    ''' </summary>
    Public Function G_fncSumCalc(ByRef lngQuantityValue As Long, _
                                 ByRef dblUnitPrice As Double, _
                                 Optional ByRef bytTaxRound As TAX_ROUND = TAX_ROUND.ROUND, _
                                 Optional ByRef intUnit As Integer = 1, _
                                 Optional ByRef intPos As Integer = Nothing, _
                                 Optional ByRef dblMaxValue As Double = Nothing, _
                                 Optional ByRef dblMinValue As Double = Nothing, _
                                 Optional ByRef strPriceCalcStr As String = "", _
                                 Optional ByRef strA As String = "", _
                                 Optional ByRef strB As String = "", _
                                 Optional ByRef strC As String = "", _
                                 Optional ByRef strD As String = "", _
                                 Optional ByRef strE As String = "", _
                                 Optional ByRef strF As String = "") As Double
        Try

            Dim lngQuantity As Long

            If dblUnitPrice = 0 Then
                G_fncSumCalc = 0
            Else

                ' An intUnit of 0 uses the quantity as it is. Any other intUnit divides the
                ' quantity by it and passes the quotient through DecCeil before storing it as a
                ' Long; for example, 25 and 10 give the quotient 2.5 before DecCeil. With the
                ' default of 1 the quantity is unchanged.
                If intUnit = 0 Then
                    lngQuantity = lngQuantityValue
                Else
                    lngQuantity = ISJ.Common.Utility.UtilNumber.DecCeil(lngQuantityValue / intUnit)
                End If

                ' A non-empty strPriceCalcStr replaces quantity times price. G_fncCalcFormula
                ' evaluates it with the unit-adjusted quantity as #, the price as @ and strA to
                ' strF as A to F, each passed through ToString, and the chosen rounding then
                ' applies to that result.
                If Not strPriceCalcStr = "" Then
                    ' intPos defaults to 0, because Nothing for an Integer is 0, so an omitted
                    ' position rounds at the place DecRound, DecCeil or DecFloor uses for 0.
                    Select Case bytTaxRound
                        Case TAX_ROUND.CEIL
                            G_fncSumCalc = ISJ.Common.Utility.UtilNumber.DecCeil(G_fncCalcFormula(strPriceCalcStr, strA, strB, strC, strD, strE, strF, _
                                                                                    lngQuantity.ToString(), dblUnitPrice.ToString()), intPos)
                        Case TAX_ROUND.FLOOR
                            G_fncSumCalc = ISJ.Common.Utility.UtilNumber.DecFloor(G_fncCalcFormula(strPriceCalcStr, strA, strB, strC, strD, strE, strF, _
                                                                                 lngQuantity.ToString(), dblUnitPrice.ToString()), intPos)
                        Case Else
                            G_fncSumCalc = ISJ.Common.Utility.UtilNumber.DecRound(G_fncCalcFormula(strPriceCalcStr, strA, strB, strC, strD, strE, strF, _
                                                                                                   lngQuantity.ToString(), dblUnitPrice.ToString()), intPos)
                    End Select
                Else
                    Select Case bytTaxRound
                        Case TAX_ROUND.CEIL
                            G_fncSumCalc = ISJ.Common.Utility.UtilNumber.DecCeil(ISJ.Common.Utility.UtilNumber.ToDouble(lngQuantity) * dblUnitPrice, intPos)
                        Case TAX_ROUND.FLOOR
                            G_fncSumCalc = ISJ.Common.Utility.UtilNumber.DecFloor(ISJ.Common.Utility.UtilNumber.ToDouble(lngQuantity) * dblUnitPrice, intPos)
                        Case Else
                            G_fncSumCalc = ISJ.Common.Utility.UtilNumber.DecRound(ISJ.Common.Utility.UtilNumber.ToDouble(lngQuantity) * dblUnitPrice, intPos)
                    End Select
                End If
            End If

            ' Nothing for a Double is 0, so leaving out a bound and passing 0 are the same, and
            ' neither clamps. Example: dblMaxValue 999999 turns 1200000 into 999999, while
            ' dblMaxValue 0 leaves it alone. The clamps also run for a unit price of 0, so a
            ' positive dblMinValue raises that 0.
            If Not dblMaxValue = Nothing Then
                If G_fncSumCalc > dblMaxValue Then G_fncSumCalc = dblMaxValue
            End If
            If Not dblMinValue = Nothing Then
                If G_fncSumCalc < dblMinValue Then G_fncSumCalc = dblMinValue
            End If

        Catch ex As Exception

            G_fncSumCalc = 0
            Throw

        End Try
    End Function
    ''' <summary>
    ''' Turns a formula string into arithmetic text and evaluates it with UtilNumber.CalcFormula.
    ''' The formula is read one character at a time: A to F become strA to strF, # becomes
    ''' strQuantityValue, @ becomes strUnitPrice, and every other character is copied unchanged. A
    ''' placeholder whose value is empty or not numeric becomes "0". An empty formula returns 0
    ''' without evaluating anything.
    ''' </summary>
    Public Function G_fncCalcFormula(ByRef strCalcStr As String, _
                                     Optional ByRef strA As String = "", _
                                     Optional ByRef strB As String = "", _
                                     Optional ByRef strC As String = "", _
                                     Optional ByRef strD As String = "", _
                                     Optional ByRef strE As String = "", _
                                     Optional ByRef strF As String = "", _
                                     Optional ByRef strQuantityValue As String = "", _
                                     Optional ByRef strUnitPrice As String = "") As Double
        Try

            Dim i As Integer
            Dim j As Integer = 0
            Dim strCalc As String
            G_fncCalcFormula = 0

            If Not strCalcStr = "" Then
                strCalc = ""
                For i = 0 To strCalcStr.Length - 1
                    ' Matching is case-sensitive and one character at a time, so lower-case a to f
                    ' and letters after F reach the evaluator as written. Example: "#*@*A/100"
                    ' with quantity "3", price "250" and A "80" becomes "3*250*80/100". With A
                    ' empty it becomes "3*250*0/100".
                    Select Case strCalcStr.Substring(i, 1)
                        Case "A"
                            If Not strA = "" AndAlso IsNumeric(strA) = True Then
                                strCalc = strCalc & strA
                            Else
                                strCalc = strCalc & "0"
                            End If
                        Case "B"
                            If Not strB = "" AndAlso IsNumeric(strB) = True Then
                                strCalc = strCalc & strB
                            Else
                                strCalc = strCalc & "0"
                            End If
                        Case "C"
                            If Not strC = "" AndAlso IsNumeric(strC) = True Then
                                strCalc = strCalc & strC
                            Else
                                strCalc = strCalc & "0"
                            End If
                        Case "D"
                            If Not strD = "" AndAlso IsNumeric(strD) = True Then
                                strCalc = strCalc & strD
                            Else
                                strCalc = strCalc & "0"
                            End If
                        Case "E"
                            If Not strE = "" AndAlso IsNumeric(strE) = True Then
                                strCalc = strCalc & strE
                            Else
                                strCalc = strCalc & "0"
                            End If
                        Case "F"
                            If Not strF = "" AndAlso IsNumeric(strF) = True Then
                                strCalc = strCalc & strF
                            Else
                                strCalc = strCalc & "0"
                            End If
                        Case "#"
                            If Not strQuantityValue = "" AndAlso IsNumeric(strQuantityValue) = True Then
                                strCalc = strCalc & strQuantityValue
                            Else
                                strCalc = strCalc & "0"
                            End If
                        Case "@"
                            If Not strUnitPrice = "" AndAlso IsNumeric(strUnitPrice) = True Then
                                strCalc = strCalc & strUnitPrice
                            Else
                                strCalc = strCalc & "0"
                            End If
                        Case Else
                            strCalc = strCalc & strCalcStr.Substring(i, 1)

                    End Select
                Next

                G_fncCalcFormula = ISJ.Common.Utility.UtilNumber.CalcFormula(strCalc)
            End If

        Catch ex As Exception

            G_fncCalcFormula = 0
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Looks up the name for the code typed into objCode, in the master chosen by intMasterNo,
    ''' using the code and name columns from G_fncGetMasterInfo. objCode is late-bound and needs
    ''' Text and Focus. A blank or whitespace-only code returns "" without running a query. On a
    ''' miss with strMsg given, the user is told, focus returns to objCode and its text is cleared;
    ''' without strMsg a miss just returns "".
    ''' </summary>
    Public Function G_fncCodeToName(ByRef intMasterNo As MASTER_NO, _
                                    ByRef objCode As Object, _
                                    Optional ByRef strMsg As String = "", _
                                    Optional ByRef strWhere As String = "") As String
        Try

            Dim sqlBuf As New StringBuilder
            Dim stcMst As MasterInfo

            G_fncCodeToName = ""
            If Not (Len(Trim(objCode.Text & "")) = 0) Then
                stcMst = G_fncGetMasterInfo(intMasterNo)

                '=== SQL ===
                sqlBuf.Append("SELECT ")
                sqlBuf.Append(stcMst.strCodeColNm & " AS CODE, ")
                sqlBuf.Append(stcMst.strNameColNm & " AS NAME ")
                sqlBuf.Append("FROM ")
                sqlBuf.Append(stcMst.strView & " ")
                sqlBuf.Append(stcMst.strTableNm & " ")
                sqlBuf.Append("WHERE ")
                sqlBuf.Append(stcMst.strCodeColNm & " = " & ISJ.Common.Utility.UtilString.ToSql(objCode.text) & " ")
                If stcMst.blnDelFlg Then
                    sqlBuf.Append("AND ")
                    sqlBuf.Append("DEL_FLG = 0 ")
                End If
                ' strWhere is appended after AND inside parentheses, so an OR within the caller's
                ' condition cannot widen the match beyond the code and the DEL_FLG filter.
                If Not strWhere = "" Then
                    sqlBuf.Append("AND ")
                    sqlBuf.Append(" (").Append(strWhere).Append(") ")
                End If

                Using rd As DbDataReader = G_objDbClient.ExecuteReader(sqlBuf.ToString)
                    If rd.Read Then
                        ' Only the first row is used, and & "" turns a DBNull name into "". A
                        ' matching row with an empty name also returns "", so an empty result does
                        ' not by itself mean a miss.
                        G_fncCodeToName = rd!NAME & ""
                    Else
                        If Not strMsg = "" Then
                            G_fncMsgBox("入力された" & strMsg _
                                    & "は該当データが存在しません。", 64, My.Application.Info.Title)
                            objCode.Focus()
                            objCode.Text = ""
                        End If
                    End If
                End Using
            End If

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the MasterInfo description of one master: display titles, table name and code and
    ''' name column names. Each case sets only what differs. The block after the Select fills every
    ''' field still empty from strMasterName, the enum's number and strCd. Example: for an enum
    ''' value of 7 and strCd "TRADE" with no explicit columns, the table is BMT007 and the columns
    ''' are BMT007.TRADE_CD and BMT007.TRADE_NM. The titles become the master name followed by コード
    ''' and 名.
    ''' </summary>
    Public Function G_fncGetMasterInfo(ByRef intMasterNo As MASTER_NO) As MasterInfo
        Dim stcMaster As New MasterInfo
        Dim intMstNo As Integer
        Try
            Dim strCd As String = ""
            With stcMaster
                .Clear()

                Select Case intMasterNo
                    Case MASTER_NO.USER
                        .strMasterName = "氏名"
                        .strNameNm = "氏名"
                        strCd = "USER"

                    Case MASTER_NO.SECTION
                        .strMasterName = "部門"
                        strCd = "SECTION"

                    Case MASTER_NO.TRADE
                        .strMasterName = "仕入先"
                        strCd = "TRADE"

                    Case MASTER_NO.COMPANY
                        .strMasterName = "会社情報"
                        .strCodeNm = "会社コード"
                        .strNameNm = "会社名"
                        strCd = "COMPANY"

                    ' CODE sets its own column names and leaves strCd empty, so only strTableNm is
                    ' derived from the enum number. It also names the sub-code columns CODE and
                    ' VALUE1.
                    Case MASTER_NO.CODE
                        .strMasterName = "コード"
                        .strCodeNm = "種別コード"
                        .strNameNm = "種別名"
                        .strSubCodeNm = "コード"
                        .strSubNameNm = "値１"
                        .strCodeColNm = "KIND_CD"
                        .strNameColNm = "KIND_NM"
                        .strSubCodeColNm = "CODE"
                        .strSubNameColNm = "VALUE1"

                    ' MATERIAL adds class columns from BMT015. strDefWhere joins them, limiting
                    ' BMT015 to its CLASS rows whose CODE equals the item's CLASS_CD.
                    Case MASTER_NO.MATERIAL
                        .strMasterName = "発注品目"
                        strCd = "MATERIAL"
                        .strCodeNm = "発注品目"
                        .strNameNm = "品目名称"
                        .strClassCodeNm = "分類コード"
                        .strClassNameNm = "分類名"
                        .strClassCodeColNm = "BMT041.CLASS_CD"
                        .strClassNameColNm = "BMT015.VALUE1"
                        .strSubTableNm = "BMT015"
                        .strDefWhere = " BMT015.KIND_CD = 'CLASS' AND BMT015.CODE = BMT041.CLASS_CD "

                    Case MASTER_NO.ID_CD
                        .strMasterName = "住所録"
                        .strCodeNm = "連番"
                        .strNameNm = "名称"
                        .strCodeColNm = "ID_CD"
                        .strNameColNm = "ID_NAME"
                        ' The address book sets blnDelFlg False, so name lookups on it add no DEL_FLG
                        ' filter.
                        .blnDelFlg = False

                    Case MASTER_NO.INDUSTRY
                        .strMasterName = "業種区分"
                        strCd = "INDUSTRY"

                End Select


                ' An intMasterNo with no case leaves strMasterName empty. Nothing is then derived,
                ' and the caller gets the cleared structure with empty table and column names.
                If Not .strMasterName = "" Then
                    intMstNo = CType(intMasterNo, Integer)
                    If .strTableNm = "" Then .strTableNm = "BMT" & intMstNo.ToString("000")
                    If .strCodeNm = "" Then .strCodeNm = .strMasterName & "コード"
                    If .strNameNm = "" Then .strNameNm = .strMasterName & "名"
                    If .strCodeColNm = "" Then .strCodeColNm = .strTableNm & "." & strCd & "_CD"
                    If .strNameColNm = "" Then .strNameColNm = .strTableNm & "." & strCd & "_NM"
                End If


            End With

        Catch ex As Exception

            Throw

        Finally
            G_fncGetMasterInfo = stcMaster

        End Try
    End Function

    ''' <summary>
    ''' Returns the name for strCode in the given master, or "" when strCode is empty or no row
    ''' matches. Unlike G_fncCodeToName, it takes the code as a plain string, never shows a message,
    ''' leaves strView out of the FROM clause and adds no extra condition. The DEL_FLG filter still
    ''' follows blnDelFlg.
    ''' </summary>
    Public Function G_fncGetMasterName(ByRef intMasterNo As MASTER_NO, _
                                         ByRef strCode As String) As String
        Try
            G_fncGetMasterName = ""

            Dim sqlBuf As New StringBuilder
            If Not (Len(strCode) = 0) Then
                Dim stcMst As MasterInfo = G_fncGetMasterInfo(intMasterNo)

                '=== SQL ===
                sqlBuf.Append("SELECT ")
                sqlBuf.Append(stcMst.strCodeColNm & " AS CODE, ")
                sqlBuf.Append(stcMst.strNameColNm & " AS NAME ")
                sqlBuf.Append("FROM ")
                sqlBuf.Append(stcMst.strTableNm & " ")
                sqlBuf.Append("WHERE ")
                sqlBuf.Append(stcMst.strCodeColNm & " = " & ISJ.Common.Utility.UtilString.ToSql(strCode) & " ")
                If stcMst.blnDelFlg Then
                    sqlBuf.Append("AND ")
                    sqlBuf.Append("DEL_FLG = 0 ")
                End If
                Using rd As DbDataReader = G_objDbClient.ExecuteReader(sqlBuf.ToString)
                    If rd.Read Then
                        G_fncGetMasterName = rd!NAME & ""
                    Else
                        G_fncGetMasterName = ""
                    End If
                End Using
            End If

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads one value from the SAT001 row keyed by strKindCd and strCode, where strCode defaults
    ''' to "*". bytValueNo picks the column by number: 1 reads VALUE1 and 3 reads VALUE3.
    ''' G_fncSetSystemConfig writes VALUE1 to VALUE10. A missing row or a NULL value returns "".
    ''' </summary>
    Public Function G_fncGetSystemConfig(ByRef strKindCd As String, _
                                         Optional ByRef strCode As String = "*", _
                                         Optional ByRef bytValueNo As Byte = 1) As String
        Dim sqlBuf As StringBuilder
        Try
            G_fncGetSystemConfig = ""
            sqlBuf = New StringBuilder
            ' Aliasing the chosen column as VALUE_ lets the reader fetch it by one name, whatever
            ' number was asked for.
            sqlBuf.Append(" SELECT VALUE").Append(bytValueNo.ToString()).Append(" AS VALUE_ ")
            sqlBuf.Append("   FROM SAT001 ")
            sqlBuf.Append("  WHERE KIND_CD = ").Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd))
            sqlBuf.Append("    AND CODE    = ").Append(ISJ.Common.Utility.UtilString.ToSql(strCode))

            Using rd As DbDataReader = G_objDbClient.ExecuteReader(sqlBuf.ToString)
                If rd.Read Then
                    G_fncGetSystemConfig = rd!VALUE_ & ""
                End If
            End Using

        Catch ex As Exception
            G_fncGetSystemConfig = ""
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Replaces the SAT001 row for strKindCd and strCode: any existing row is deleted, and a new
    ''' row is inserted with every column. Columns not passed are written from their empty defaults,
    ''' not kept from the old row. The two statements run separately, so a caller that needs them to
    ''' succeed together wraps them in a transaction, as the Excel export does. lngOutOrder defaults
    ''' to 0, because Nothing for a Long is 0.
    ''' </summary>
    Public Function G_fncSetSystemConfig(ByRef strKindCd As String, _
                                         ByRef strKindNm As String, _
                                         ByRef strCode As String, _
                                         ByRef strValue1 As String, _
                                         Optional ByRef strValue2 As String = "", _
                                         Optional ByRef strValue3 As String = "", _
                                         Optional ByRef strValue4 As String = "", _
                                         Optional ByRef strValue5 As String = "", _
                                         Optional ByRef strValue6 As String = "", _
                                         Optional ByRef strValue7 As String = "", _
                                         Optional ByRef strValue8 As String = "", _
                                         Optional ByRef strValue9 As String = "", _
                                         Optional ByRef strValue10 As String = "", _
                                         Optional ByRef lngOutOrder As Long = Nothing, _
                                         Optional ByRef strMemo As String = "") As Boolean
        Dim sqlBuf As StringBuilder
        Try
            G_fncSetSystemConfig = False

            '-------------------------------------------------------------------
            ' キーが既に存在する場合、削除する
            '-------------------------------------------------------------------
            sqlBuf = New StringBuilder
            ' Deleting first lets the insert work whether or not the key already existed, so no
            ' separate update path is needed.
            sqlBuf.Append(" DELETE FROM SAT001 ")
            sqlBuf.Append(" WHERE  [KIND_CD] = ").Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd))
            sqlBuf.Append(" AND    [CODE]    = ").Append(ISJ.Common.Utility.UtilString.ToSql(strCode))
            G_objDbClient.ExecuteNonQuery(sqlBuf.ToString)

            '-------------------------------------------------------------------
            ' 追加処理
            '-------------------------------------------------------------------
            sqlBuf = New StringBuilder
            sqlBuf.Append(" INSERT INTO	SAT001 ")
            sqlBuf.Append(" ( ")
            sqlBuf.Append("     [KIND_CD] ")
            sqlBuf.Append("    ,[CODE] ")
            sqlBuf.Append("    ,[KIND_NM] ")
            sqlBuf.Append("    ,[VALUE1] ")
            sqlBuf.Append("    ,[VALUE2] ")
            sqlBuf.Append("    ,[VALUE3] ")
            sqlBuf.Append("    ,[VALUE4] ")
            sqlBuf.Append("    ,[VALUE5] ")
            sqlBuf.Append("    ,[VALUE6] ")
            sqlBuf.Append("    ,[VALUE7] ")
            sqlBuf.Append("    ,[VALUE8] ")
            sqlBuf.Append("    ,[VALUE9] ")
            sqlBuf.Append("    ,[VALUE10] ")
            sqlBuf.Append("    ,[OUT_ORDER] ")
            sqlBuf.Append("    ,[MEMO] ")
            sqlBuf.Append(" ) ")
            sqlBuf.Append(" VALUES ")
            sqlBuf.Append(" ( ")
            sqlBuf.Append("     ").Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strCode))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strKindNm))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue1))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue2))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue3))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue4))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue5))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue6))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue7))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue8))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue9))
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strValue10))
            sqlBuf.Append("    ,").Append(lngOutOrder.ToString())
            sqlBuf.Append("    ,").Append(ISJ.Common.Utility.UtilString.ToSql(strMemo))
            sqlBuf.Append(" ) ")

            G_objDbClient.ExecuteNonQuery(sqlBuf.ToString)

            G_fncSetSystemConfig = True

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Loads the user's name and section into the global G_stcUserInfo. The structure is cleared
    ''' and given strUserCd before the query, so after a miss or an empty code it holds only that
    ''' code. The user row must have DEL_FLG 0. The section is a LEFT OUTER JOIN limited to live
    ''' sections, so a user whose section is missing or deleted still loads, with an empty section
    ''' code and name. True is returned whether or not a row was found.
    ''' </summary>
    Public Function G_fncGetUserInfo(ByVal strUserCd As String) As Boolean
        Dim sqlBuf As StringBuilder
        Dim rd As DbDataReader
        Try
            G_fncGetUserInfo = False

            sqlBuf = New StringBuilder
            G_stcUserInfo.Clear()
            G_stcUserInfo.strUserCd = strUserCd

            If Not strUserCd = "" AndAlso strUserCd IsNot Nothing Then
                sqlBuf.Append(" SELECT BMT001.USER_CD ")
                sqlBuf.Append("       ,BMT001.USER_NM ")
                sqlBuf.Append("       ,BMT001.USER_NM_KANA ")
                sqlBuf.Append("       ,BMT001.PSWD ")
                sqlBuf.Append("       ,BMT002.SECTION_CD ")
                sqlBuf.Append("       ,BMT002.SECTION_NM ")
                sqlBuf.Append("       ,BMT002.SECTION_NM_S ")
                sqlBuf.Append("   FROM BMT001 ")
                sqlBuf.Append("         LEFT OUTER JOIN BMT002 ")
                sqlBuf.Append("             ON (BMT002.SECTION_CD    = BMT001.SECTION_CD ")
                sqlBuf.Append("             AND BMT002.DEL_FLG       = 0 ) ")
                sqlBuf.Append("  WHERE BMT001.USER_CD       = " & ISJ.Common.Utility.UtilString.ToSql(strUserCd))
                sqlBuf.Append("    AND BMT001.DEL_FLG       = 0 ")

                rd = G_objDbClient.ExecuteReader(sqlBuf.ToString)
                Using rd
                    If rd.Read Then
                        G_stcUserInfo.strUserNm = rd!USER_NM & ""
                        G_stcUserInfo.strSectionCd = rd!SECTION_CD & ""
                        G_stcUserInfo.strSectionNm = rd!SECTION_NM & ""
                    End If
                End Using
            End If

            G_fncGetUserInfo = True

        Catch ex As Exception
            Throw

        End Try
    End Function
    ''' <summary>
    ''' Fills up to six combo boxes from one query on a code table. Each combo given is emptied
    ''' first and, when its blnBlank is True, receives a blank item with value -1. All kind codes go
    ''' into one IN list. Each row is added to every combo whose kind code equals the row's KIND_CD,
    ''' so two combos given the same kind code get the same items. Rows arrive ordered by KIND_CD,
    ''' OUT_ORDER and then the key.
    ''' </summary>
    Public Function G_fncSetCombo(ByRef bytKind As Byte, _
                                  ByRef icoCombo1 As ISJ.Win.Controls.ComboEx, _
                                  ByRef strKindCd1 As String, _
                                  Optional ByRef bytValNo1 As Byte = 1, _
                                  Optional ByRef blnBlank1 As Boolean = True, _
                                  Optional ByRef icoCombo2 As ISJ.Win.Controls.ComboEx = Nothing, _
                                  Optional ByRef strKindCd2 As String = "", _
                                  Optional ByRef bytValNo2 As Byte = 1, _
                                  Optional ByRef blnBlank2 As Boolean = True, _
                                  Optional ByRef icoCombo3 As ISJ.Win.Controls.ComboEx = Nothing, _
                                  Optional ByRef strKindCd3 As String = "", _
                                  Optional ByRef bytValNo3 As Byte = 1, _
                                  Optional ByRef blnBlank3 As Boolean = True, _
                                  Optional ByRef icoCombo4 As ISJ.Win.Controls.ComboEx = Nothing, _
                                  Optional ByRef strKindCd4 As String = "", _
                                  Optional ByRef bytValNo4 As Byte = 1, _
                                  Optional ByRef blnBlank4 As Boolean = True, _
                                  Optional ByRef icoCombo5 As ISJ.Win.Controls.ComboEx = Nothing, _
                                  Optional ByRef strKindCd5 As String = "", _
                                  Optional ByRef bytValNo5 As Byte = 1, _
                                  Optional ByRef blnBlank5 As Boolean = True, _
                                  Optional ByRef icoCombo6 As ISJ.Win.Controls.ComboEx = Nothing, _
                                  Optional ByRef strKindCd6 As String = "", _
                                  Optional ByRef bytValNo6 As Byte = 1, _
                                  Optional ByRef blnBlank6 As Boolean = True) As Boolean
        Dim sqlBuf As StringBuilder
        Dim rd As DbDataReader
        Try
            G_fncSetCombo = False

            sqlBuf = New StringBuilder

            If Not icoCombo1 Is Nothing Then icoCombo1.Items.Clear()
            If Not icoCombo2 Is Nothing Then icoCombo2.Items.Clear()
            If Not icoCombo3 Is Nothing Then icoCombo3.Items.Clear()
            If Not icoCombo4 Is Nothing Then icoCombo4.Items.Clear()
            If Not icoCombo5 Is Nothing Then icoCombo5.Items.Clear()
            If Not icoCombo6 Is Nothing Then icoCombo6.Items.Clear()

            If Not icoCombo1 Is Nothing AndAlso blnBlank1 = True Then icoCombo1.SetItem("", -1, "")
            If Not icoCombo2 Is Nothing AndAlso blnBlank2 = True Then icoCombo2.SetItem("", -1, "")
            If Not icoCombo3 Is Nothing AndAlso blnBlank3 = True Then icoCombo3.SetItem("", -1, "")
            If Not icoCombo4 Is Nothing AndAlso blnBlank4 = True Then icoCombo4.SetItem("", -1, "")
            If Not icoCombo5 Is Nothing AndAlso blnBlank5 = True Then icoCombo5.SetItem("", -1, "")
            If Not icoCombo6 Is Nothing AndAlso blnBlank6 = True Then icoCombo6.SetItem("", -1, "")

            sqlBuf.Append(" SELECT KIND_CD ")
            ' bytKind picks the source table. 1 reads SAT001 keyed by CODE, 4 reads SAT004 keyed
            ' by FLG_ID, and 15 reads BMT015 keyed by CODE and skips rows with DEL_FLG set. The
            ' key is selected twice, as VALUE_ for the item value and as VALUE0, so a bytValNo of
            ' 0 shows the key itself as the item text.
            Select Case bytKind
                Case 1      'システム環境設定
                    sqlBuf.Append(" ,CODE   AS VALUE_ ")
                    sqlBuf.Append(" ,CODE   AS VALUE0 ")
                Case 4               'フラグＩＤ
                    sqlBuf.Append(" ,FLG_ID AS VALUE_ ")
                    sqlBuf.Append(" ,FLG_ID AS VALUE0 ")
                Case 15          'コード
                    sqlBuf.Append(" ,CODE   AS VALUE_ ")
                    sqlBuf.Append(" ,CODE   AS VALUE0 ")
            End Select
            sqlBuf.Append(" ,VALUE1 ")
            sqlBuf.Append(" ,VALUE2 ")
            sqlBuf.Append(" ,VALUE3 ")
            sqlBuf.Append(" ,VALUE4 ")
            sqlBuf.Append(" ,VALUE5 ")
            sqlBuf.Append(" ,VALUE6 ")
            sqlBuf.Append(" ,VALUE7 ")
            sqlBuf.Append(" ,VALUE8 ")
            sqlBuf.Append(" ,VALUE9 ")
            sqlBuf.Append(" ,VALUE10 ")
            sqlBuf.Append(" ,MEMO ")

            Select Case bytKind
                Case 1
                    sqlBuf.Append(" FROM SAT001 ")
                Case 4
                    sqlBuf.Append(" FROM SAT004 ")
                Case 15
                    sqlBuf.Append(" FROM BMT015 ")
            End Select
            sqlBuf.Append(" WHERE KIND_CD IN ( ")
            sqlBuf.Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd1))
            ' Kind codes 2 to 6 are left out of the IN list when they are empty. strKindCd1 is
            ' always included, even when empty.
            If Not strKindCd2 = "" Then sqlBuf.Append(",").Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd2))
            If Not strKindCd3 = "" Then sqlBuf.Append(",").Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd3))
            If Not strKindCd4 = "" Then sqlBuf.Append(",").Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd4))
            If Not strKindCd5 = "" Then sqlBuf.Append(",").Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd5))
            If Not strKindCd6 = "" Then sqlBuf.Append(",").Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd6))
            sqlBuf.Append(" ) ")
            Select Case bytKind
                Case 1
                    sqlBuf.Append(" ORDER BY KIND_CD, OUT_ORDER, CODE ")
                Case 4
                    sqlBuf.Append(" ORDER BY KIND_CD, OUT_ORDER, FLG_ID ")
                Case 15
                    ' For BMT015 the DEL_FLG condition comes after the IN list, joined with AND,
                    ' and before ORDER BY.
                    sqlBuf.Append(" AND   DEL_FLG = 0 ")
                    sqlBuf.Append(" ORDER BY KIND_CD, OUT_ORDER, CODE ")
            End Select

            rd = G_objDbClient.ExecuteReader(sqlBuf.ToString)
            Using rd
                Do While rd.Read
                    If Not icoCombo1 Is Nothing AndAlso rd!KIND_CD & "" = strKindCd1 Then
                        ' The item text is the VALUEn column named by this combo's bytValNo. The
                        ' item value is the key, converted by UtilNumber.ToInt for kind 4. MEMO is
                        ' passed as the third argument of SetItem.
                        icoCombo1.SetItem(rd("VALUE" & bytValNo1.ToString()) & "", _
                                          IIf(bytKind = 4, ISJ.Common.Utility.UtilNumber.ToInt(rd!VALUE_ & ""), rd!VALUE_ & ""), _
                                          rd!MEMO & "")
                    End If
                    If Not icoCombo2 Is Nothing AndAlso rd!KIND_CD & "" = strKindCd2 Then
                        icoCombo2.SetItem(rd("VALUE" & bytValNo2.ToString()) & "", _
                                          IIf(bytKind = 4, ISJ.Common.Utility.UtilNumber.ToInt(rd!VALUE_ & ""), rd!VALUE_ & ""), _
                                          rd!MEMO & "")
                    End If
                    If Not icoCombo3 Is Nothing AndAlso rd!KIND_CD & "" = strKindCd3 Then
                        icoCombo3.SetItem(rd("VALUE" & bytValNo3.ToString()) & "", _
                                          IIf(bytKind = 4, ISJ.Common.Utility.UtilNumber.ToInt(rd!VALUE_ & ""), rd!VALUE_ & ""), _
                                          rd!MEMO & "")
                    End If
                    If Not icoCombo4 Is Nothing AndAlso rd!KIND_CD & "" = strKindCd4 Then
                        icoCombo4.SetItem(rd("VALUE" & bytValNo4.ToString()) & "", _
                                          IIf(bytKind = 4, ISJ.Common.Utility.UtilNumber.ToInt(rd!VALUE_ & ""), rd!VALUE_ & ""), _
                                          rd!MEMO & "")
                    End If
                    If Not icoCombo5 Is Nothing AndAlso rd!KIND_CD & "" = strKindCd5 Then
                        icoCombo5.SetItem(rd("VALUE" & bytValNo5.ToString()) & "", _
                                          IIf(bytKind = 4, ISJ.Common.Utility.UtilNumber.ToInt(rd!VALUE_ & ""), rd!VALUE_ & ""), _
                                          rd!MEMO & "")
                    End If
                    If Not icoCombo6 Is Nothing AndAlso rd!KIND_CD & "" = strKindCd6 Then
                        icoCombo6.SetItem(rd("VALUE" & bytValNo6.ToString()) & "", _
                                          IIf(bytKind = 4, ISJ.Common.Utility.UtilNumber.ToInt(rd!VALUE_ & ""), rd!VALUE_ & ""), _
                                          rd!MEMO & "")
                    End If
                Loop
            End Using

            G_fncSetCombo = True

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Single-editor form of G_fncSetCombo for a grid combo editor. It uses the same table choice
    ''' by bytKind, the same blank item with value -1 and the same ordering, but matches one kind
    ''' code with = instead of an IN list. Items are added through the shared SheetEx.SetItem helper
    ''' rather than through a method of the editor.
    ''' </summary>
    Public Function G_fncSetSupComboEditor(ByRef bytKind As Byte, _
                                           ByRef objSupEditor1 As GrapeCity.Win.ElTabelle.Editors.SuperiorComboEditor, _
                                           ByRef strKindCd1 As String, _
                                           Optional ByRef bytValNo1 As Byte = 1, _
                                           Optional ByRef blnBlank1 As Boolean = True) As Boolean
        Dim sqlBuf As StringBuilder
        Dim rd As DbDataReader
        Try
            G_fncSetSupComboEditor = False

            sqlBuf = New StringBuilder

            If Not objSupEditor1 Is Nothing Then objSupEditor1.Items.Clear()

            If Not objSupEditor1 Is Nothing AndAlso blnBlank1 = True Then ISJ.Win.Controls.SheetEx.SetItem(objSupEditor1, "", -1, "")

            sqlBuf.Append(" SELECT KIND_CD ")
            Select Case bytKind
                Case 1      'システム環境設定
                    sqlBuf.Append(" ,CODE   AS VALUE_ ")
                    sqlBuf.Append(" ,CODE   AS VALUE0 ")
                Case 4               'フラグＩＤ
                    sqlBuf.Append(" ,FLG_ID AS VALUE_ ")
                    sqlBuf.Append(" ,FLG_ID AS VALUE0 ")
                Case 15          'コード
                    sqlBuf.Append(" ,CODE   AS VALUE_ ")
                    sqlBuf.Append(" ,CODE   AS VALUE0 ")
            End Select
            sqlBuf.Append(" ,VALUE1 ")
            sqlBuf.Append(" ,VALUE2 ")
            sqlBuf.Append(" ,VALUE3 ")
            sqlBuf.Append(" ,VALUE4 ")
            sqlBuf.Append(" ,VALUE5 ")
            sqlBuf.Append(" ,VALUE6 ")
            sqlBuf.Append(" ,VALUE7 ")
            sqlBuf.Append(" ,VALUE8 ")
            sqlBuf.Append(" ,VALUE9 ")
            sqlBuf.Append(" ,VALUE10 ")
            sqlBuf.Append(" ,MEMO ")

            Select Case bytKind
                Case 1
                    sqlBuf.Append(" FROM SAT001 ")
                Case 4
                    sqlBuf.Append(" FROM SAT004 ")
                Case 15
                    sqlBuf.Append(" FROM BMT015 ")
            End Select
            sqlBuf.Append(" WHERE KIND_CD = ").Append(ISJ.Common.Utility.UtilString.ToSql(strKindCd1))

            Select Case bytKind
                Case 1
                    sqlBuf.Append(" ORDER BY KIND_CD, OUT_ORDER, CODE ")
                Case 4
                    sqlBuf.Append(" ORDER BY KIND_CD, OUT_ORDER, FLG_ID ")
                Case 15
                    sqlBuf.Append(" AND   DEL_FLG = 0 ")
                    sqlBuf.Append(" ORDER BY KIND_CD, OUT_ORDER, CODE ")
            End Select

            rd = G_objDbClient.ExecuteReader(sqlBuf.ToString)
            Using rd
                Do While rd.Read
                    If Not objSupEditor1 Is Nothing AndAlso rd!KIND_CD & "" = strKindCd1 Then _
                        ISJ.Win.Controls.SheetEx.SetItem(objSupEditor1, rd("VALUE" & bytValNo1.ToString()) & "", _
                                                         IIf(bytKind = 4, ISJ.Common.Utility.UtilNumber.ToInt(rd!VALUE_ & ""), rd!VALUE_ & ""), _
                                                         rd!MEMO & "")
                Loop
            End Using

            G_fncSetSupComboEditor = True

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Exports a grid to an .xls file chosen by the user. The dialog proposes strFileName, an
    ''' underscore and the database clock as yyyyMMddHHmmss, with .xls, in the folder last used.
    ''' Cancelling returns False and writes nothing. The grid is copied as text into a scratch
    ''' SheetEx, which then gets the optional header row, column trimming, removal of hidden
    ''' columns, borders and a sheet name before it is saved and opened. The chosen folder is then
    ''' stored back as SYSTEM_FILE_OUT_PATH.
    ''' </summary>
    Public Function G_fncElTabelleSaveXlsFile(ByRef eshSheet As ISJ.Win.Controls.SheetEx, ByRef strFileName As String, Optional ByRef blnHeaderOut As Boolean = True, Optional ByRef intLeftColumn As Integer = -1, Optional ByRef intRightColumn As Integer = -1, Optional ByRef blnHiddenOut As Boolean = False) As Boolean
        Dim strPath As String = ""

        Dim eshXls As New ISJ.Win.Controls.SheetEx
        Dim str As String = ""
        Try
            G_fncElTabelleSaveXlsFile = False

            strPath = G_fncGetSystemConfig("SYSTEM_FILE_OUT_PATH")

            Using sv As New System.Windows.Forms.SaveFileDialog
                sv.FileName = strFileName & "_" & G_objDbClient.Sysdate.ToString("yyyyMMddHHmmss") & ".xls"
                ' A stored folder that no longer exists falls back to the user's documents folder,
                ' SpecialFolder.Personal.
                If System.IO.Directory.Exists(strPath) Then
                    sv.InitialDirectory = strPath
                Else
                    sv.InitialDirectory = _
                        System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
                End If
                sv.Filter = "Microsoft Office Excel ブック (*.xls)|*.xls|すべてのファイル (*.*)|*.*"
                sv.Title = "Excelファイルの保存"
                sv.RestoreDirectory = True

                If sv.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Function
                strPath = sv.FileName
            End Using

            eshSheet.FindForm.Cursor = Cursors.WaitCursor
            eshXls.MaxRows = eshSheet.MaxRows
            eshXls.MaxColumns = eshSheet.MaxColumns
            ' All changes below are made on the copy, so the header row and column removals never
            ' alter the grid on screen. DataTransferMode.Text copies each cell's text.
            eshXls.Copy(eshSheet, New GrapeCity.Win.ElTabelle.Range("*:*"), New GrapeCity.Win.ElTabelle.Position("A1"), GrapeCity.Win.ElTabelle.DataTransferMode.Text)

            If blnHeaderOut Then
                eshSheet.ClearSortString()

                'ヘッダー追加
                eshXls.InsertRow(0, False)
                ' The header goes into row 0 of the copy, filled from the source's header captions
                ' in the group colors. The loop uses the source's header count, which still
                ' matches the copy because no column has been removed yet.
                eshXls.Rows(0).Editor = New GrapeCity.Win.ElTabelle.Editors.TextEditor
                eshXls.Rows(0).AlignHorizontal = GrapeCity.Win.ElTabelle.AlignHorizontal.Center
                eshXls.Rows(0).Font = eshSheet.ColumnHeaders.Font
                For col As Integer = 0 To eshSheet.ColumnHeaders.MaxColumns - 1
                    eshXls(col, 0).Text = eshSheet.ColumnHeaders(col, 0).Caption
                    eshXls(col, 0).BackColor = G_stcUserInfo.objGroupColor
                    eshXls(col, 0).ForeColor = G_stcUserInfo.objGroupFColor
                Next
            End If

            ' Right trimming comes before left trimming, so intRightColumn still indexes the
            ' original columns. Example: with 10 columns, intRightColumn 6 removes 3 columns
            ' starting at index 7, and intLeftColumn 2 then removes columns 0 and 1, leaving
            ' original columns 2 to 6. A value of -1 or 0 skips that side, and a right bound at or
            ' past the last column removes nothing.
            If (intRightColumn > 0) And (intRightColumn < eshXls.MaxColumns - 1) Then
                eshXls.RemoveColumn(intRightColumn + 1, eshXls.MaxColumns - intRightColumn - 1)
            End If

            If (intLeftColumn > 0) And (intLeftColumn <= eshXls.MaxColumns - 1) Then
                eshXls.RemoveColumn(0, intLeftColumn)
            End If

            '隠し列は削除
            If blnHiddenOut = False Then
                ' Hidden columns are removed from the last index down, so each removal leaves the
                ' indexes still to be checked unchanged.
                For col As Integer = eshXls.MaxColumns - 1 To 0 Step -1
                    If eshXls.Columns(col).Hidden Then
                        eshXls.RemoveColumn(col)
                    End If
                Next
            End If

            ' Borders are drawn after all removals, so they cover the final range, header row
            ' included.
            eshXls.SetBorder(New GrapeCity.Win.ElTabelle.Range(0, 0, eshXls.MaxColumns - 1, eshXls.MaxRows - 1), New GrapeCity.Win.ElTabelle.BorderLine(G_stcUserInfo.objSheetLineColor, GrapeCity.Win.ElTabelle.BorderLineStyle.Thin), GrapeCity.Win.ElTabelle.Borders.AllBorders)

            ' The worksheet name is strFileName without the listed operator, bracket and
            ' punctuation characters, the underscore, spaces and their full-width forms.
            ' "BraleVio" is used when nothing is left.
            For i As Integer = 0 To strFileName.Length - 1
                If InStr("=><+-*/%^!_|~?:(),""{};[] ＝＞＜＋－＊／％＾！＿｜￣？：（），""｛｝；［］　", strFileName.Substring(i, 1)) = 0 Then str &= strFileName.Substring(i, 1)
            Next
            If str = "" Then str = "BraleVio"
            eshXls.Name = str

            eshXls.SaveXlsFile(strPath)

            ' If the file is missing after saving, the user is warned, and the method still goes
            ' on to store the folder.
            If System.IO.File.Exists(strPath) = True Then
                ' The desktop's opener opens it (Mono's shell execute refuses a document).
                Process.Start("xdg-open", """" & strPath & """")
            Else
                G_fncMsgBox("Excel出力に失敗しました。" & strPath & "が存在しません。", 48, My.Application.Info.Title)
            End If

            'ファイル出力設定の更新
            G_objDbClient.BeginTransaction()
            ' Both statements of G_fncSetSystemConfig run inside one transaction. A failure rolls
            ' both back, leaving the old folder setting, and the error is then rethrown. The
            ' folder is passed through LeftB with 100 before it is stored.
            Try
                G_fncSetSystemConfig("SYSTEM_FILE_OUT_PATH", "ファイル出力パス", "*", ISJ.Common.Utility.UtilString.LeftB(IO.Path.GetDirectoryName(strPath), 100))
                G_objDbClient.Commit()
            Catch ex As Exception
                G_objDbClient.Rollback()
                Throw
            End Try

            G_fncElTabelleSaveXlsFile = True

        Catch ex As Exception
            Throw

        Finally
            ' Runs on every exit, cancel included, so the scratch sheet is always disposed and the
            ' form's cursor is reset, even on paths that never set it to wait.
            eshXls.Dispose()

            eshSheet.FindForm.Cursor = Cursors.Default

        End Try
    End Function
    ''' <summary>
    ''' Asks for a save path with the same dialog as the Excel export and returns it through
    ''' strFilePath, leaving the writing to the caller. Cancelling returns False and leaves
    ''' strFilePath as it was. The chosen folder is stored as SYSTEM_FILE_OUT_PATH, inside a
    ''' transaction, before True is returned, so it is saved even if the caller later fails to write
    ''' the file.
    ''' </summary>
    Public Function G_fncGetFilePath(ByRef strFileName As String, ByRef strFilePath As String) As Boolean
        Dim strPath As String
        Try
            G_fncGetFilePath = False

            strPath = G_fncGetSystemConfig("SYSTEM_FILE_OUT_PATH")

            Using sv As New System.Windows.Forms.SaveFileDialog
                sv.FileName = strFileName & "_" & G_objDbClient.Sysdate.ToString("yyyyMMddHHmmss") & ".xls"
                If System.IO.Directory.Exists(strPath) Then
                    sv.InitialDirectory = strPath
                Else
                    sv.InitialDirectory = _
                        System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
                End If
                sv.Filter = "Microsoft Office Excel ブック (*.xls)|*.xls|すべてのファイル (*.*)|*.*"
                sv.Title = "Excelファイルの保存"
                sv.RestoreDirectory = True

                If sv.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Function

                strFilePath = sv.FileName
            End Using

            'ファイル出力設定の更新
            G_objDbClient.BeginTransaction()
            Try
                G_fncSetSystemConfig("SYSTEM_FILE_OUT_PATH", "ファイル出力パス", "*", ISJ.Common.Utility.UtilString.LeftB(IO.Path.GetDirectoryName(strFilePath), 100))
                G_objDbClient.Commit()
            Catch ex As Exception
                G_objDbClient.Rollback()
                Throw
            End Try

            G_fncGetFilePath = True

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds a numeric format pattern bytLength characters wide: a 0 for the units, bytDec zeros
    ''' after a point, # padding on the left and commas every three digits. Example: 9 and 0 pad to
    ''' ########0, the first Replace gives ######,##0, and the loop gives ###,###,##0. For 9 and 2,
    ''' 0.00 pads to #####0.00 and becomes ###,##0.00, so the point and the decimals count toward
    ''' bytLength. bytLength 0 returns "", and a width shorter than the zeros part leaves it
    ''' unpadded.
    ''' </summary>
    Public Function G_fncGetFormatString(Optional ByRef bytLength As Byte = 9,
                                     Optional ByRef bytDec As Byte = 0) As String
        Dim str As String
        Try
            G_fncGetFormatString = ""

            str = ""
            If bytLength > 0 Then
                str = "0"
                If bytDec > 0 Then
                    str &= "." & "0".PadRight(bytDec, "0")
                End If
                str = str.PadLeft(bytLength, "#")
                str = str.Replace("###0", "#,##0")

                ' One Replace pass adds a comma only before each run of four # that is followed by
                ' a comma, so the loop repeats until no such run is left.
                Do While str.IndexOf("####,") >= 0
                    str = str.Replace("####,", "#,###,")
                Loop
            End If

            G_fncGetFormatString = str

        Catch ex As Exception
            G_fncGetFormatString = ""
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads an image from strFilePath. It returns Nothing for an empty path, and also for a
    ''' missing file after showing a warning. Image.FromFile keeps the file open until the image is
    ''' disposed, so the caller owns the returned image.
    ''' </summary>
    Public Function G_fncGetImageFile(ByRef strFilePath As String) As Image
        Try
            G_fncGetImageFile = Nothing

            If Not strFilePath = "" Then
                If IO.File.Exists(strFilePath) Then
                    G_fncGetImageFile = Image.FromFile(strFilePath)
                Else
                    G_fncMsgBox(strFilePath & "存在しません。", 48, My.Application.Info.Title)
                End If
            End If

        Catch ex As Exception
            G_fncGetImageFile = Nothing
            Throw
        End Try
    End Function

    'Sqlの結果をシートにセットする
    Public Function G_fncSqlToSheet(ByRef strSql As String, ByRef eshSheet As GrapeCity.Win.ElTabelle.Sheet, Optional ByRef blnMsgOut As Boolean = True, Optional ByRef intRowHeight As Integer = -1, Optional ByRef intMaxCnt As Integer = -1) As Boolean
        Dim ds As New DataSet
        Try
            G_fncSqlToSheet = False

            ' Runs strSql into a DataSet table named List and binds it to the sheet. The sheet is
            ' unbound first, so a rejected or failed query leaves it empty. When intMaxCnt is
            ' above 0 and the result has more rows than that, the user is asked to narrow the
            ' search and the sheet stays unbound; an intMaxCnt of 0 or -1 means no limit. Redraw
            ' is saved so each message can force a repaint and then restore it. True is returned
            ' in both cases.
            Dim blnRedraw = eshSheet.Redraw
            eshSheet.DataSource = Nothing

            Using da = G_objDbClient.DataAdapter(strSql)
                da.Fill(ds, "List")
            End Using

            If Not intMaxCnt <= 0 AndAlso ds.Tables("List").Rows.Count > intMaxCnt Then
                eshSheet.Redraw = True
                G_fncMsgBox("該当データが" & intMaxCnt.ToString("#,##0") & "件を超えています。再度絞込み条件を追加してください。", 48, My.Application.Info.Title)
                eshSheet.Redraw = blnRedraw
            Else
                'データセット
                eshSheet.DataSource = ds.Tables("List")

                '罫線設定
                If eshSheet.MaxRows > 0 Then
                    eshSheet.SetBorder(New GrapeCity.Win.ElTabelle.Range(0, 0, eshSheet.MaxColumns - 1, eshSheet.MaxRows - 1), New GrapeCity.Win.ElTabelle.BorderLine(G_stcUserInfo.objSheetLineColor, GrapeCity.Win.ElTabelle.BorderLineStyle.Thin), GrapeCity.Win.ElTabelle.Borders.AllBorders)
                    ' Borders and row height are applied only when rows exist, because on an empty
                    ' sheet the border range would run from row 0 to row -1.
                    If intRowHeight > 0 Then eshSheet.Rows.SetAllRowsHeight(intRowHeight)
                End If

                'データに合わせてない場合メッセージ表示
                If blnMsgOut = True AndAlso eshSheet.MaxRows = 0 Then
                    eshSheet.Redraw = True
                    G_fncMsgBox("該当データが存在しません。", 64, My.Application.Info.Title)
                    eshSheet.Redraw = blnRedraw
                End If
            End If

            G_fncSqlToSheet = True
            Exit Function

        Catch ex As Exception
            Throw

        Finally
            ds.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Exports a whole list with headers, or shows a no-data message when the list is empty. True
    ''' is returned in both cases, and also when the user cancels the save dialog, because the
    ''' export's result is not checked.
    ''' </summary>
    Public Function G_fncExcelOutput(ByRef eshList As ISJ.Win.Controls.SheetEx, ByRef strTitle As String) As Boolean
        Try

            G_fncExcelOutput = False

            If eshList.MaxRows = 0 Then
                G_fncMsgBox("該当データが存在しません。", 64, My.Application.Info.Title)
            Else
                G_fncElTabelleSaveXlsFile(eshList, strTitle, True, -1, -1)
            End If

            G_fncExcelOutput = True

            Exit Function

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Shows the sheet's row count with thousands separators; for example, 1234 rows read 対象件数
    ''' 1,234件.
    ''' </summary>
    Public Function G_fncSetCount(ByRef lblCount As ISJ.Win.Controls.LabelEx, ByRef eshList As ISJ.Win.Controls.SheetEx) As Boolean
        Try

            G_fncSetCount = False

            lblCount.Text = "対象件数 " & eshList.MaxRows.ToString("#,##0") & "件"

            G_fncSetCount = True

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' 月次決算の期間
    ''' </summary>
    ''' <param name="datArgs">表示期間内の（年）月(or 日)</param>
    Public Function G_fncGetSettleDt(ByRef datArgs As DateTime, ByRef bytKindId As Byte) As DateTime
        Dim i As Integer
        Dim j As Integer
        Dim sql As New StringBuilder
        Dim strSettleM As String

        Try
            G_fncGetSettleDt = Nothing

            ' Kinds 1 and 2 ask for the start and end of the settlement year containing datArgs,
            ' and kinds 3 and 4 ask for the start and end of its settlement month. The calendar
            ' dates set here are returned only when BMT011 has no row for company "*". When a row
            ' exists, they are replaced by dates built from the stored settlement month and day.
            Select Case bytKindId
                Case 1
                    G_fncGetSettleDt = CType(datArgs.Year.ToString("0000") & "/01/01", DateTime)

                Case 2
                    G_fncGetSettleDt = CType(datArgs.Year.ToString("0000") & "/12/31", DateTime)

                Case 3
                    G_fncGetSettleDt = CType(datArgs.Year.ToString("0000") & "/" & datArgs.Month.ToString("00") & "/01", DateTime)

                Case Else
                    G_fncGetSettleDt = CType(datArgs.Year.ToString("0000") & "/" & datArgs.Month.ToString("00") & "/01", DateTime)
                    G_fncGetSettleDt = G_fncGetSettleDt.AddMonths(1).AddDays(-1)
            End Select

            sql.Append(" SELECT IIF(ISNULL(SETTLE_M), 0, SETTLE_M) AS SETTLE_M ")
            sql.Append("       ,IIF(ISNULL(SETTLE_D), 0, SETTLE_D) AS SETTLE_D ")
            sql.Append(" FROM   BMT011 ")
            sql.Append(" WHERE  COMPANY_CD = ").Append(ISJ.Common.Utility.UtilString.ToSql("*"))

            Using rd As DbDataReader = G_objDbClient.ExecuteReader(sql.ToString())
                strSettleM = ""
                If rd.Read Then
                    ' A settlement month outside 1 to 12, or NULL read as 0, becomes 12. A day
                    ' under 28, 0 included, is used as it is. A day of 28 or more becomes 31,
                    ' which is not a valid date in shorter months and so falls back to the month's
                    ' last day below; a day of 0 fails the same check and also gives the month's
                    ' end.
                    If ISJ.Common.Utility.UtilNumber.ToByte(rd.Item("SETTLE_M")) >= 1 And ISJ.Common.Utility.UtilNumber.ToByte(rd.Item("SETTLE_M")) <= 12 Then
                        i = ISJ.Common.Utility.UtilNumber.ToByte(rd!SETTLE_M & "")
                    Else
                        i = 12
                    End If

                    If ISJ.Common.Utility.UtilNumber.ToByte(rd.Item("SETTLE_D")) < 28 Then
                        j = ISJ.Common.Utility.UtilNumber.ToByte(rd!SETTLE_D & "")
                    Else
                        j = 31
                    End If

                    ' Year kinds: the settlement day in datArgs's year moves one year on when
                    ' datArgs is past it, which gives the year end. Kind 1 then takes the day
                    ' after, one year earlier, as the start. Example: month 3, day 31 and datArgs
                    ' Y/05/10 give Y/03/31, which is already past, so kind 2 returns (Y+1)/03/31
                    ' and kind 1 returns Y/04/01.
                    If bytKindId <= 2 Then  '1,2
                        strSettleM = datArgs.Year.ToString("0000") & "/" & i.ToString("00").ToString & "/" & j.ToString("00").ToString
                        If Not (IsDate(strSettleM)) Then
                            strSettleM = CType(ISJ.Common.Utility.UtilDate.ToDate(datArgs.Year.ToString("0000") & "/" & i.ToString("00").ToString & "/01").AddMonths(1).AddDays(-1), String)
                        End If

                        If datArgs.Date > ISJ.Common.Utility.UtilDate.ToDate(strSettleM) Then
                            strSettleM = CType(ISJ.Common.Utility.UtilDate.ToDate(strSettleM).AddYears(1), String)
                        End If

                        If bytKindId = 1 Then
                            strSettleM = CType(ISJ.Common.Utility.UtilDate.ToDate(strSettleM).AddDays(1).AddYears(-1), String)
                        End If

                    Else    '3,4
                        ' Month kinds do the same within datArgs's month. Example: day 20 with
                        ' datArgs Y/05/25 gives Y/05/20, which is already past, so kind 4 returns
                        ' Y/06/20 and kind 3 returns the following day one month earlier, Y/05/21.
                        ' With datArgs Y/05/15 they return Y/05/20 and Y/04/21.
                        strSettleM = datArgs.Year.ToString("0000") & "/" & datArgs.Month.ToString("00").ToString & "/" & j.ToString("00").ToString
                        If Not (IsDate(strSettleM)) Then
                            strSettleM = CType(ISJ.Common.Utility.UtilDate.ToDate(datArgs.Year.ToString("0000") & "/" & datArgs.Month.ToString("00").ToString & "/01").AddMonths(1).AddDays(-1), String)
                        End If

                        If datArgs.Date > ISJ.Common.Utility.UtilDate.ToDate(strSettleM) Then
                            strSettleM = CType(ISJ.Common.Utility.UtilDate.ToDate(strSettleM).AddMonths(1), String)
                        End If

                        If bytKindId = 3 Then
                            strSettleM = CType(ISJ.Common.Utility.UtilDate.ToDate(strSettleM).AddDays(1).AddMonths(-1), String)
                        End If


                    End If
                End If

                ' strSettleM stays empty only when BMT011 returned no row. The calendar value from
                ' the first Select is then returned.
                If Not strSettleM = "" Then
                    G_fncGetSettleDt = ISJ.Common.Utility.UtilDate.ToDate(strSettleM)
                End If

            End Using

        Catch ex As Exception
            Throw

        End Try
    End Function
    ''' <summary>
    ''' 月次決算の期間（月）
    ''' </summary>
    ''' <param name="datArgs">表示期間内の（年）月(or 日)</param>
    ''' <returns>月次決算期間（月）	</returns>
    ''' <remarks></remarks>
    Public Function G_fncGetSettleYear(ByRef datArgs As DateTime, ByRef bytKindId As Byte) As Integer
        ' Returns the settlement year number for bytKindId 0, and the quarter 1 to 4 for any other
        ' bytKindId. The year end defaults to 03/31 of datArgs's year. It is replaced by the
        ' settlement month and day of a new CompanyMaster when both are in range, and a day of 28
        ' or more means the month's last day. The SETTLE_YEAR setting decides how the same period
        ' is numbered, as traced below.
        Dim datSettleY As DateTime, intKi As Integer, intYY As Integer, strSubY As String
        Dim strSettleM As String, strSettleD As String

        Try
            '年度　＝　指定年度
            strSubY = datArgs.ToString("yyyy")

            '指定年度の決算日付を取得する
            datSettleY = ISJ.Common.Utility.UtilDate.ToDate(strSubY & "/03/31")
            With New modBaseStructure.CompanyMaster()
                strSettleM = .strSettleM
                strSettleD = .strSettleD
            End With
            Dim strSysConfig As String = G_fncGetSystemConfig("SETTLE_YEAR")

            If ISJ.Common.Utility.UtilNumber.ToInt(strSettleM) >= 1 AndAlso _
               ISJ.Common.Utility.UtilNumber.ToInt(strSettleM) <= 12 AndAlso _
               ISJ.Common.Utility.UtilNumber.ToInt(strSettleD) >= 1 AndAlso _
               ISJ.Common.Utility.UtilNumber.ToInt(strSettleD) <= 31 Then
                '決算日付を算出する
                If ISJ.Common.Utility.UtilNumber.ToInt(strSettleD) >= 28 Then
                    datSettleY = DateAdd("d", -1, DateAdd("m", 1, ISJ.Common.Utility.UtilDate.ToDate(strSubY & "/" & strSettleM & "/01")))
                Else
                    datSettleY = _
                        ISJ.Common.Utility.UtilDate.ToDate(strSubY & "/" & strSettleM & "/" & strSettleD)
                End If
            End If
            ' Past the year end, setting "0" keeps datArgs's year and any other setting gives the
            ' next year. The year end stays in this year. Example: with a year end of 03/31,
            ' datArgs Y/05/10 gives Y for "0" and Y+1 otherwise, and quarters count from Y/04/01.
            If datArgs > datSettleY Then
                '指定年度の決算日以降が指定されれば、来年度の決算期を使用する
                If strSysConfig = "0" Then
                    intYY = ISJ.Common.Utility.UtilNumber.ToInt(strSubY)
                Else
                    intYY = ISJ.Common.Utility.UtilNumber.ToInt(DateAdd("yyyy", 1, datArgs).ToString("yyyy"))
                End If
            Else
                ' On or before the year end, the period began a year earlier, so the year end
                ' moves back a year. A December year end on day 28 or later keeps datArgs's year
                ' under either setting. Any other year end gives the previous year for "0" and
                ' datArgs's year otherwise. Example: year end 03/31 and datArgs Y/02/10 give Y-1
                ' or Y, with the period starting (Y-1)/04/01.
                If datSettleY.ToString("MM") = "12" AndAlso ISJ.Common.Utility.UtilNumber.ToInt(datSettleY.ToString("dd")) >= 28 Then
                    '決算日が１２月の場合、前年度として扱う
                    intYY = ISJ.Common.Utility.UtilNumber.ToInt(strSubY)
                    datSettleY = DateAdd("yyyy", -1, datSettleY)
                Else
                    If strSysConfig = "0" Then
                        '暦年
                        intYY = ISJ.Common.Utility.UtilNumber.ToInt(DateAdd("yyyy", -1, datArgs).ToString("yyyy"))
                    Else
                        '年度
                        intYY = ISJ.Common.Utility.UtilNumber.ToInt(strSubY)
                    End If
                    datSettleY = DateAdd("yyyy", -1, datSettleY)
                End If
            End If

            '期（指定年度月)の場合
            If datArgs >= DateAdd("m", 9, DateAdd("d", 1, datSettleY)) Then
                ' Quarters start on the day after the previous year end, plus 0, 3, 6 and 9
                ' months. Example: for a period from Y/04/01, Y/05/10 is in quarter 1 and
                ' (Y+1)/02/10 is in quarter 4. For a period from Y/01/01, Y/05/10 is in quarter 2.
                intKi = 4
            ElseIf datArgs >= DateAdd("m", 6, DateAdd("d", 1, datSettleY)) Then
                intKi = 3
            ElseIf datArgs >= DateAdd("m", 3, DateAdd("d", 1, datSettleY)) Then
                intKi = 2
            Else
                intKi = 1
            End If

            If bytKindId = 0 Then
                G_fncGetSettleYear = intYY
            Else
                G_fncGetSettleYear = intKi
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Writes to the status label of frmREG090 through its default instance, so every message lands
    ''' in that form's status bar, whichever screen raised it.
    ''' </summary>
    Public Function G_fncSetStatusLabel(Optional ByRef strLabelText As String = "") As Boolean
        Try
            frmREG090.ToolStripStatusLabel.Text = strLabelText
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Shows a message box and mirrors warnings in the status bar. Only an intButtons exactly equal
    ''' to 48, Exclamation alone, copies the prompt there, with CR and LF removed. Any other style,
    ''' such as 64 for information or Exclamation combined with button flags, clears the status bar.
    ''' The box's result is returned.
    ''' </summary>
    Public Function G_fncMsgBox(ByRef strPrompt As String, ByRef intButtons As Integer, ByRef strTitle As String) As MsgBoxResult
        Try
            G_fncMsgBox = MsgBox(strPrompt, intButtons, strTitle)

            If intButtons = MsgBoxStyle.Exclamation Then
                G_fncSetStatusLabel(strPrompt.Replace(vbCr, "").Replace(vbLf, "").Replace(vbCrLf, ""))
            Else
                G_fncSetStatusLabel("")
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Shows an error by its message code (E0001, the one code in use): the screen's name, the
    ''' code's text and the error message, as the handlers that spell it out by hand.
    ''' </summary>
    Public Function G_fncMsgBox(ByVal strMsgCd As String, ByVal strFormName As String, ByVal strMessage As String) As MsgBoxResult
        ' vbCritical is not Exclamation, so this overload clears the status bar rather than
        ' showing the error there.
        Return G_fncMsgBox(strFormName & G_MSG_CD_E0001 & strMessage, vbCritical, My.Application.Info.Title)
    End Function

    ''' <summary>
    ''' Jet cannot compact a file into itself. The database is compacted into BraleVio.dat.tmp,
    ''' which is then copied back over BraleVio.dat. Both names resolve against the current
    ''' directory. Compaction needs exclusive access, so every connection to the file must be closed
    ''' first.
    ''' </summary>
    Public Function G_fncCompactDatabase() As Boolean
        G_fncCompactDatabase = False
        Try
            Dim jet As New JRO.JetEngine

            Dim str As String = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data Source="
            Dim strTempFile As String = "BraleVio.dat.tmp"

            ' A temporary file left over from an earlier run is removed first, because
            ' CompactDatabase will not write over an existing destination.
            If IO.File.Exists(strTempFile) Then IO.File.Delete(strTempFile)

            jet.CompactDatabase(str & "BraleVio.dat", str & strTempFile)
            ' The original is overwritten only after compaction succeeded. If CompactDatabase
            ' throws, BraleVio.dat is untouched.
            IO.File.Copy(strTempFile, "BraleVio.dat", True)

            ' The temporary file is deleted only after the copy has replaced the database.
            If IO.File.Exists(strTempFile) Then IO.File.Delete(strTempFile)

            G_fncCompactDatabase = True

        Catch ex As Exception
            Throw
        End Try


    End Function

    '-------------------------------------------------------------------------------
    '　機能：SuperiorComboEditorセルの値を取得する
    '-------------------------------------------------------------------------------
    Function G_fncGetSupComboValue(ByRef objCell As GrapeCity.Win.ElTabelle.Cell, _
                                       Optional ByRef objTargetMember As GrapeCity.Win.ElTabelle.Editors.TargetMember = 2) As Object

        ' Reads the selected item of a combo cell. The cell's Value is the item index, and
        ' objTargetMember picks the part returned: 1 the Description, 0 the Content, and anything
        ' else, including the default 2, the Value. An index of -1 or less, meaning no selection,
        ' returns Nothing. Example: index 3 with the default returns .Items(3).Value.
        G_fncGetSupComboValue = Nothing

        Try
            Dim intIndex As Integer = objCell.Value

            With CType(objCell.Editor, GrapeCity.Win.ElTabelle.Editors.SuperiorComboEditor)

                If Not intIndex <= -1 AndAlso Not .Items(intIndex) Is Nothing Then

                    If objTargetMember = 1 Then
                        G_fncGetSupComboValue = .Items(intIndex).Description
                    ElseIf objTargetMember = 0 Then
                        G_fncGetSupComboValue = .Items(intIndex).Content
                    Else
                        G_fncGetSupComboValue = .Items(intIndex).Value
                    End If

                End If
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    '-------------------------------------------------------------------------------
    '　機能：SuperiorComboEditorセルの値を設定する
    '-------------------------------------------------------------------------------
    Function G_fncSetSupComboValue(ByRef objCell As GrapeCity.Win.ElTabelle.Cell, ByRef strValue As String, _
                                       Optional ByRef objTargetMember As GrapeCity.Win.ElTabelle.Editors.TargetMember = 2) As Boolean

        ' Selects the item whose chosen member exactly matches strValue, searching from index -1.
        ' A miss selects index 0, which is the blank item when the list was built with blnBlank,
        ' so an unknown code shows as empty.
        Try
            Using cboEditor As GrapeCity.Win.ElTabelle.Editors.SuperiorComboEditor = CType(objCell.Editor, GrapeCity.Win.ElTabelle.Editors.SuperiorComboEditor)

                Dim intAns As Integer = cboEditor.FindStringExact(strValue, -1, objTargetMember)
                If intAns = -1 Then
                    objCell.Value = 0
                Else
                    objCell.Value = intAns
                End If

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Applies the SAT001 rows of kind SYSTEM_PROPERTY to a form: each row names a control in
    ''' VALUE3 and gives its text in VALUE2. Controls.Find also searches nested containers. The
    ''' first match is cast to LabelEx, so a named control of any other type raises
    ''' InvalidCastException. Rows whose name matches no control are skipped.
    ''' </summary>
    Public Function G_fncSystemProperty(ByRef frmForm As System.Windows.Forms.Form) As Boolean
        Try
            Using rd As DbDataReader = G_objDbClient.ExecuteReader(" SELECT * FROM SAT001 WHERE KIND_CD = " & _
                                    ISJ.Common.Utility.UtilString.ToSql("SYSTEM_PROPERTY"))
                Do While rd.Read
                    If frmForm.Controls.Find(rd!VALUE3 & "", True).Length > 0 Then
                        CType(frmForm.Controls.Find(rd!VALUE3 & "", True)(0), ISJ.Win.Controls.LabelEx).Text = rd!VALUE2 & ""
                    End If

                Loop
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Report form of G_fncSystemProperty. Each SYSTEM_PROPERTY row's VALUE2 becomes the text of
    ''' the report control named in VALUE3. The inner loop only confirms that the name exists and
    ''' stops at the first match; the text is then set through the collection's Item by name.
    ''' </summary>
    Public Function G_fncSystemPropertyReport(ByRef objSectionCollection As DataDynamics.ActiveReports.ControlCollection) As Boolean
        Try
            Using rd As DbDataReader = G_objDbClient.ExecuteReader(" SELECT * FROM SAT001 WHERE KIND_CD = " & _
                                                                        ISJ.Common.Utility.UtilString.ToSql("SYSTEM_PROPERTY"))
                Do While rd.Read
                    For Each roPos As Object In objSectionCollection
                        If roPos.Name = rd!VALUE3 & "" Then
                            objSectionCollection.Item(rd!VALUE3 & "").Text = rd!VALUE2 & ""
                            Exit For
                        End If
                    Next

                Loop
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

End Module
