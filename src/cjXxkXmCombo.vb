''' <summary>
''' A picker of one of the data set's libraries (shaWJ8_v) and one of its projects (wj5).
''' </summary>
Public Class cjXxkXmCombo
    Inherits UserControl

    Public WithEvents cboXxk As New ComboBox
    Public WithEvents cboXm As New ComboBox
    ' The project codes left out, as a list for GetWj5View ("'998','999'").
    Private zc_Excluded As String = ""

    ''' <summary>Set by the designer; not read here.</summary>
    Public Property XmFl_CMStrip As ContextMenuStrip

    Public Sub New()
        Dim oLabXxk As New cjLabel With {.Text = claPubuni2.cMc_Xxk, .AutoSize = True, .Location = New Point(14, 6)}
        Dim oLabXm As New cjLabel With {.Text = claPubuni2.cMc_Xm, .AutoSize = True, .Location = New Point(14, 31)}
        cboXxk.SetBounds(66, 2, 200, 20)
        cboXm.SetBounds(66, 27, 200, 20)
        cboXxk.DropDownStyle = ComboBoxStyle.DropDownList
        cboXm.DropDownStyle = ComboBoxStyle.DropDownList
        cboXxk.DisplayMember = "xxkmc"
        cboXm.DisplayMember = "xmmc"
        Controls.AddRange(New Control() {oLabXxk, cboXxk, oLabXm, cboXm})
    End Sub

    ''' <summary>
    ''' Lists the libraries with nXxkbh chosen and its projects with cBmc chosen; the codes of the
    ''' comma list cExcluded ("998,999,") are left out of every library's projects. nFlag is not used.
    ''' </summary>
    Public Sub z_Load2(ByVal nXxkbh As Integer, ByVal cBmc As String, ByVal nFlag As Integer, ByVal cExcluded As String)
        zc_Excluded = ""
        For Each cCode As String In cExcluded.Split(","c)
            If cCode.Trim <> "" Then zc_Excluded &= If(zc_Excluded = "", "", ",") & "'" & cCode.Trim & "'"
        Next
        cboXxk.Items.Clear()
        For Each oRowV As DataRowView In shaWJ8_v
            cboXxk.Items.Add(oRowV)
            ' Choosing the library lists its projects (cboXxk_SelectedIndexChanged).
            If CInt(oRowV("xxkbh")) = nXxkbh Then cboXxk.SelectedItem = oRowV
        Next
        For Each oRowV As DataRowView In cboXm.Items
            If oRowV("bmc").ToString.Trim = cBmc Then cboXm.SelectedItem = oRowV
        Next
    End Sub

    Private Sub cboXxk_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboXxk.SelectedIndexChanged
        cboXm.Items.Clear()
        If cboXxk.SelectedItem Is Nothing Then Return
        For Each oRowV As DataRowView In claDatumBusi.GetWj5View(CType(cboXxk.SelectedItem, DataRowView), zc_Excluded)
            cboXm.Items.Add(oRowV)
        Next
        If cboXm.Items.Count > 0 Then cboXm.SelectedIndex = 0
    End Sub
End Class
