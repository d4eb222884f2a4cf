' Picks an import file and starts its import, keeping the path in the shared field vExImpFile
' between the two clicks; the pick handler enables the start button.
Imports System.IO
Imports adrIO
Imports Microsoft.Win32


Partial Public Class foImportExport
    Inherits System.Windows.Forms.Form

    Private Sub btImpExcelDatei_Click(sender As Object, e As EventArgs) Handles btImpExcelDatei.Click
        vExImpFile = OpenFileCmd("adcase (*.adc)|*.adc|Microsoft Excel (*.xls;*.xlsx)|*.xls;*.xlsx")
        laImportDatei.Text = vExImpFile
        btImpStarten.Enabled = True
        ' The comparison ignores case, so ".ADC" also enables the two adcase options; Excel files
        ' disable them.
        If String.Equals(Path.GetExtension(vExImpFile), ".adc", StringComparison.OrdinalIgnoreCase) Then
            chAdcAdrAkt.Enabled = True
            chAdvAdrPas.Enabled = True
        Else
            chAdcAdrAkt.Enabled = False
            chAdvAdrPas.Enabled = False
        End If
    End Sub

    Private Sub btImpStarten_Click(sender As Object, e As EventArgs) Handles btImpStarten.Click
        ' Any extension other than .adc, including an empty one, goes to the Excel importer.
        If String.Equals(Path.GetExtension(vExImpFile), ".adc", StringComparison.OrdinalIgnoreCase) Then
            ImportAdcase(vExImpFile)
        Else
            ImportExcel(vExImpFile)
        End If
    End Sub

End Class
