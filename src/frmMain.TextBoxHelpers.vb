Imports DevExpress.XtraEditors

Partial Public Class frmMain
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Gives a value box the editable look: white and open for typing. A caption or unit control
    ''' passed with it (callers pass Nothing) is enabled too.
    ''' </summary>
    Private Sub EnableTextBox(ByVal tb As TextEdit, ByVal caption As Control, ByVal units As Control)
        tb.BackColor = Color.White
        tb.Properties.ReadOnly = False
        tb.TabStop = True
        If caption IsNot Nothing Then caption.Enabled = True
        If units IsNot Nothing Then units.Enabled = True
    End Sub

    ''' <summary>
    ''' Gives a value box the read-only look (grey) for values the program fills. KeepEditable keeps
    ''' it open for typing: saturated steam greys the entered one of temperature and pressure while
    ''' the user still types it. The text is left as it is.
    ''' </summary>
    Private Sub DisableTextBox(ByVal tb As TextEdit, ByVal caption As Control, ByVal units As Control, ByVal KeepEditable As Boolean)
        tb.BackColor = Color.Gainsboro
        tb.Properties.ReadOnly = Not KeepEditable
        tb.TabStop = KeepEditable
        If caption IsNot Nothing Then caption.Enabled = KeepEditable
        If units IsNot Nothing Then units.Enabled = KeepEditable
    End Sub

    ''' <summary>
    ''' Pads entries 1 to 8 on the right so that, in a right-aligned column, their decimal points
    ''' line up: a figure space stands for each missing decimal and a punctuation space for a
    ''' missing decimal point. For "1.5", "12.25" and "300" the result is "1.5 ", "12.25" and
    ''' "300   ". Empty entries are left as they are.
    ''' </summary>
    Private Sub LineUpDecimalPointsInColumn(ByVal column() As String)
        Dim sep As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim maxDecimals As Integer = 0
        Dim decimals(8) As Integer

        For i As Integer = 1 To 8
            If Not String.IsNullOrEmpty(column(i)) AndAlso column(i).Contains(sep) Then
                decimals(i) = column(i).Length - column(i).IndexOf(sep) - sep.Length
                maxDecimals = Math.Max(maxDecimals, decimals(i))
            End If
        Next

        For i As Integer = 1 To 8
            If String.IsNullOrEmpty(column(i)) Then Continue For
            If Not column(i).Contains(sep) AndAlso maxDecimals > 0 Then column(i) &= ChrW(&H2008)
            column(i) &= New String(ChrW(&H2007), maxDecimals - decimals(i))
        Next
    End Sub

    Private Sub BarButtonItem1_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        NewCalc()
    End Sub

End Class
