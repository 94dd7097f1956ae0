''' <summary>
''' 画面の基本クラス: the unsaved-changes flag, the change flag of code fields, and the wiring of
''' the input controls' change events.
''' </summary>
Public Class frmBase
    Inherits System.Windows.Forms.Form

    ''' <summary>画面モード (the numbers of frmREG091.MODE)</summary>
    Public Enum MODE As Byte
        INSERT = 1      ' 新規入力
        REF_INSERT = 2  ' 新規参照
        UPDATE = 3      ' 修正
        DELETE = 4      ' 削除
        REFERENCE = 5   ' 照会
    End Enum

    ''' <summary>A code field was changed and its name is looked up again on leaving.</summary>
    Protected P_blnChangeFlg As Boolean
    ''' <summary>A field's or cell's value as it was on entering it.</summary>
    Protected P_strNoTmp As String

    ''' <summary>The screen holds changes that are not saved.</summary>
    Friend Property F_UpdateFlg As Boolean

    ''' <summary>Raised by every change of an input control wired by P_fncSetChangedHandle.</summary>
    Protected Overridable Sub TextChanged_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        F_UpdateFlg = True
    End Sub

    ''' <summary>Wires the change events of the input controls under objContainer, nested ones too, to TextChanged_ValueChanged.</summary>
    Protected Function P_fncSetChangedHandle(ByVal objContainer As Control) As Boolean
        For Each c As Control In objContainer.Controls
            Select Case True
                Case TypeOf c Is GrapeCity.Win.Input.EditBase
                    AddHandler c.TextChanged, AddressOf TextChanged_ValueChanged
                Case TypeOf c Is CheckBox
                    AddHandler CType(c, CheckBox).CheckedChanged, AddressOf TextChanged_ValueChanged
                Case TypeOf c Is RadioButton
                    AddHandler CType(c, RadioButton).CheckedChanged, AddressOf TextChanged_ValueChanged
                Case TypeOf c Is GrapeCity.Win.ElTabelle.Sheet
                    AddHandler CType(c, GrapeCity.Win.ElTabelle.Sheet).ValueChanged, AddressOf TextChanged_ValueChanged
                Case c.HasChildren
                    P_fncSetChangedHandle(c)
            End Select
        Next
        Return True
    End Function

    ''' <summary>Adds a run button, in the screens' colours, to the right end of a button bar.</summary>
    Protected Shared Function P_fncAddRunButton(ByVal pnlBar As FlowLayoutPanel, ByVal strText As String) As Button
        Dim btn As New Button With {.Text = strText, .Size = New Size(80, 24), .Margin = New Padding(0), _
                                    .BackColor = Color.Navy, .ForeColor = Color.White, .FlatStyle = FlatStyle.Flat}
        btn.FlatAppearance.BorderColor = Color.Green
        pnlBar.Controls.Add(btn)
        Return btn
    End Function

    ''' <summary>A button bar along the bottom of the screen; its buttons line up from the right.</summary>
    Protected Function P_fncAddRunButtonBar() As FlowLayoutPanel
        Dim pnlBar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 24, .BackColor = Color.Navy, _
                                                .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(0)}
        Me.Controls.Add(pnlBar)
        Return pnlBar
    End Function

    ''' <summary>The screen's title.</summary>
    Protected Function P_fncGetMeText() As String
        Return Me.Text
    End Function
End Class
