''' <summary>
''' Shows a titled list of options and reads the choices back. When the first constructor gets nFlag
''' 3, the first two items become a radio group with checkboxes below it; otherwise every item is a
''' checkbox. Both layouts add controls to SpliForm's left pane in item order, and
''' z_GetItemsSele_arr walks that pane in the same order to rebuild one Boolean per item. z_New can
''' add a trailing 评语 checkbox named Pingyu_Mc, which z_GePingyuSele finds by name. Confirm closes
''' the form through z_close(1).
''' </summary>
Public Class forItemsSele
    Private Const conPingyu_Mc As String = "Pingyu_Mc"

    ''' <summary>
    ''' Set only by the first constructor. It tells z_GetItemsSele_arr when to stop, so a trailing
    ''' 评语 box is not counted.
    ''' </summary>
    Private zn_ItemCount As Integer

    Public Sub New(ByVal cTitle As String, ByVal aItemsArr(,) As String, ByVal aItemsSele() As Boolean, ByVal nFlag As Integer, ByVal nPingyuSet As Integer)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        If Not aItemsArr Is Nothing AndAlso aItemsArr.Length > 0 Then
            ' Only column 0 of each row becomes a label; for example, a 5-by-2 array gives five
            ' labels taken from its first column.
            zn_ItemCount = aItemsArr.GetLength(0)
            Dim aItems_mc(zn_ItemCount - 1) As String
            For s_i As Integer = 0 To zn_ItemCount - 1
                aItems_mc(s_i) = aItemsArr(s_i, 0)
            Next
            If nFlag = 3 Then
                z_New3(cTitle, aItems_mc, aItemsSele)
            Else
                z_New(cTitle, aItems_mc, aItemsSele, nPingyuSet)
            End If
        End If
    End Sub
    Public Sub New(ByVal cTitle As String, ByVal aItemsArr() As String, ByVal aItemsSele() As Boolean)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        z_New(cTitle, aItemsArr, aItemsSele, -1)
    End Sub

    Public Sub z_New(ByVal cTitle As String, ByVal aItems_mc() As String, ByVal aItemsSele() As Boolean, ByVal nPingyu As Integer)
        Me.Text = cTitle
        Dim nleft As Integer = 20
        Dim ncheckTop As Integer = -10

        If Not aItems_mc Is Nothing AndAlso aItems_mc.Length > 0 Then
            ' The loop runs one step past the last item. That extra step becomes the 评语 checkbox
            ' when nPingyu is 0 or more; otherwise its checkbox is never added to the pane.
            For s_i As Integer = 0 To aItems_mc.Length
                Dim oCheckBox As New dllLihe_cj.cjCheckBox
                oCheckBox.AutoSize = True
                oCheckBox.Left = nleft
                ' Tops start at 12 and step by 22: 12, 34, 56 and so on.
                ncheckTop = ncheckTop + 22
                oCheckBox.Top = ncheckTop

                If s_i <= aItems_mc.Length - 1 Then
                    SpliForm.Panel1.Controls.Add(oCheckBox)
                    oCheckBox.Text = aItems_mc(s_i)
                    ' aItemsSele needs at least as many entries as aItems_mc.
                    oCheckBox.Checked = aItemsSele(s_i)
                ElseIf nPingyu >= 0 Then
                    SpliForm.Panel1.Controls.Add(oCheckBox)
                    oCheckBox.Text = "评语"
                    If nPingyu = 0 Then
                        oCheckBox.Checked = False
                    Else
                        oCheckBox.Checked = True
                    End If
                    ' The name lets z_GePingyuSele look the box up directly instead of scanning
                    ' the pane.
                    oCheckBox.Name = conPingyu_Mc
                End If

            Next

        End If
    End Sub
    Public Sub z_New3(ByVal cTitle As String, ByVal aItems_mc() As String, ByVal aItemsSele() As Boolean)
        Me.Text = cTitle
        Const cnXs_Len As Integer = 2
        ' With fewer than two items, only the title is set, since the radio group needs both.
        If aItems_mc Is Nothing OrElse aItems_mc.Length < cnXs_Len Then Exit Sub
        Dim ngrp_top As Integer
        Dim ngrp_left As Integer
        Dim oPanel As New dllLihe_cj.cjPanel
        SpliForm.Panel1.Controls.Add(oPanel)
        oPanel.Left = 17
        oPanel.Top = 12

        ngrp_left = 0
        For s_i As Integer = 0 To cnXs_Len - 1
            Dim oRadioButton As New dllLihe_cj.cjRadioButton
            oRadioButton.AutoSize = True
            oRadioButton.Text = aItems_mc(s_i)
            oPanel.Controls.Add(oRadioButton)
            oRadioButton.Left = 3
            oRadioButton.Top = 3 + 22 * s_i
            oRadioButton.Checked = aItemsSele(s_i)
            ' Tracks the right edge of the widest radio button, so the panel is sized to fit it
            ' plus 6 pixels.
            If ngrp_left < oRadioButton.Left + oRadioButton.Width Then
                ngrp_left = oRadioButton.Left + oRadioButton.Width
            End If
        Next
        oPanel.Width = ngrp_left + 6
        oPanel.Height = 3 + 22 * cnXs_Len
        ' The panel sits at top 12 with height 3 + 22 * 2 = 47, so the checkboxes start below 59:
        ' index 2 lands at 71 and index 3 at 93.
        ngrp_top = oPanel.Top + oPanel.Height

        If Not aItems_mc Is Nothing AndAlso aItems_mc.Length > cnXs_Len Then
            For s_i As Integer = cnXs_Len To aItems_mc.Length - 1
                Dim oCheckBox As New dllLihe_cj.cjCheckBox
                oCheckBox.AutoSize = True
                oCheckBox.Text = aItems_mc(s_i)
                SpliForm.Panel1.Controls.Add(oCheckBox)
                oCheckBox.Left = 20
                oCheckBox.Top = ngrp_top + 12 + 22 * (s_i - cnXs_Len)
                oCheckBox.Checked = aItemsSele(s_i)
            Next
        End If

    End Sub

    Private Sub forItemsSele_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub butConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfirm.Click
        z_close(1)
    End Sub

    Public Function z_GetItemsSele_arr() As Boolean()
        Dim nItem As Integer = -1
        Dim aItemsSele() As Boolean = Nothing
        For Each oControl As Control In SpliForm.Panel1.Controls
            ' The radio panel was added to the pane before any checkbox, so its two values come
            ' out first, matching item order.
            If oControl.GetType.ToString = GetType(dllLihe_cj.cjPanel).ToString Then
                Dim oPanel As dllLihe_cj.cjPanel = CType(oControl, dllLihe_cj.cjPanel)
                For Each oControl2 As Control In oPanel.Controls
                    If oControl2.GetType.ToString = GetType(dllLihe_cj.cjRadioButton).ToString Then
                        nItem = nItem + 1
                        ReDim Preserve aItemsSele(nItem)
                        aItemsSele(nItem) = CType(oControl2, dllLihe_cj.cjRadioButton).Checked
                    End If
                Next
            ElseIf oControl.GetType.ToString = GetType(dllLihe_cj.cjCheckBox).ToString Then
                nItem = nItem + 1
                ReDim Preserve aItemsSele(nItem)
                aItemsSele(nItem) = CType(oControl, dllLihe_cj.cjCheckBox).Checked
            End If

            ' Stops once zn_ItemCount values are read; with four items, nItem reaching 3 ends the
            ' walk.
            If nItem = zn_ItemCount - 1 Then
                Exit For
            End If
        Next
        Return aItemsSele
    End Function

    Public Function z_GePingyuSele() As Boolean
        Dim oControl As Control = SpliForm.Panel1.Controls(conPingyu_Mc)
        Try
            ' Returns False when no control carries that name, as when z_New ran with nPingyu
            ' below 0 or z_New3 built the layout.
            If Not oControl Is Nothing AndAlso oControl.GetType.ToString = GetType(dllLihe_cj.cjCheckBox).ToString Then
                Return CType(oControl, dllLihe_cj.cjCheckBox).Checked
            Else
                Return False
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

End Class
