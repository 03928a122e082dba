''' <summary>
''' Right-hand dashboard screen. frmLHScreen creates and shows it in Load, and paints each of its
''' rows with the Status colour of the same row on the left.
''' </summary>
Public Class frmRHScreen

    ''' <summary>
    ''' Takes what frmLHScreen_Load passes: the left grid's DataSource and the left form. This
    ''' screen shows its own sheet, so neither is kept.
    ''' </summary>
    Public Sub New(ByVal dsLH As Object, ByVal frmLH As frmLHScreen)
        InitializeComponent()
    End Sub

    Private Sub frmRHScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The workbook is expected in the same folder as the executable, beside LHScreen.xls.
        Dim ds As DataSet = frmLHScreen.ReadFromExcel(Application.StartupPath & "\RHScreen.xls")
        If Not ds Is Nothing Then
            dg.DataSource = ds
            dg.DataBind()
        End If
        ' Cleared for the same reason as on the left: no highlight may hide the mirrored colours.
        Me.dg.ActiveRow = Nothing
    End Sub
End Class
