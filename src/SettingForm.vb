' A settings dialog where the user picks an export format, export folder, printer, paper size and
' orientation. On load it copies the current values from zenneria.AldatiaFSSystem into private tmp
' fields. It then fills the combo boxes from those fields and from the installed printers. The
' combo boxes and the folder button change only the tmp fields, so the shared settings stay
' untouched while the dialog is open. OK writes all five values back and closes, Cancel just
' closes, and choosing a printer rebuilds the paper list for that printer.
Imports System.Drawing.Printing

Public Class SettingForm
    Inherits Form


    Protected Overrides Sub OnResize(eventargs As EventArgs)
        ' The window region is rebuilt from pr and the current size on every resize, so the shape
        ' keeps up with the form's size.
        Me.Region = New Region(zenneria.ModifierControl(pr, Me.Size))
        MyBase.OnResize(eventargs)
    End Sub
    ''' <summary>
    ''' Read by OnResize; setting Round only stores the value, so a new value shows at the next
    ''' resize.
    ''' </summary>
    Dim pr As Integer = 40
    ''' <summary>
    ''' Stored as an Integer, so fractions are lost: setting 12.5 goes through CInt's banker's
    ''' rounding to 12, and reading it back gives 12.0.
    ''' </summary>
    Public Property Round As Single
        Get
            Return pr
        End Get
        Set(ByVal Value As Single)
            pr = CInt(Value)
        End Set
    End Property
    ''' <summary>
    ''' Read when the window handle is created, so the style applies from creation on.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams As System.Windows.Forms.CreateParams
        Get
            Dim p = MyBase.CreateParams
            ' The drop shadow is added to the class style bits the base set.
            p.ClassStyle = p.ClassStyle Or &H20000
            Return p
        End Get
    End Property

    ''' <summary>
    ''' Working copies of the settings, written back only in Btn_OK_Click.
    ''' </summary>
    Dim tmpPrinter, tmpPaperSize As String
    Dim tmpLandscape As Boolean
    Dim tmpExportType As Integer
    Dim tmpExportDir As String

    Private Sub SettingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim vPrtDoc As New System.Drawing.Printing.PrintDocument()
        Dim vPrinter As System.Drawing.Printing.PrinterSettings.StringCollection
        Dim vPaper As PaperSize
        Dim vHitFlag As Boolean = False
        Dim vPaperSize As System.Drawing.Printing.PaperSize = Nothing
        '出力条件
        tmpExportType = zenneria.AldatiaFSSystem.ExportType
        ICB_ExpForm.Items.Clear()
        ICB_ExpForm.Items.Add("XLSXファイル (Excel形式)")
        ICB_ExpForm.Items.Add("CSVファイル (テキスト形式)")
        ' ExportType 1 selects the XLSX entry at index 0 and 2 selects the CSV entry at index 1.
        ' Setting the index raises SelectedIndexChanged, which stores the same value back.
        ICB_ExpForm.SelectedIndex = tmpExportType - 1
        '印刷条件
        tmpPrinter = zenneria.AldatiaFSSystem.PrinterName
        tmpPaperSize = zenneria.AldatiaFSSystem.PrintSize
        tmpLandscape = zenneria.AldatiaFSSystem.PrintLand
        vPrinter = System.Drawing.Printing.PrinterSettings.InstalledPrinters()

        For Each vAdd As String In vPrinter
            ICB_PrtName.Items.Add(vAdd)

            ' vHitFlag records whether the saved printer is still installed.
            If vAdd = tmpPrinter Then
                vHitFlag = True
            End If
        Next

        If vHitFlag Then
            vPrtDoc.PrinterSettings.PrinterName = tmpPrinter
        Else
            ' A saved printer that is no longer installed is replaced by the default printer name
            ' of a new PrintDocument.
            tmpPrinter = vPrtDoc.PrinterSettings.PrinterName
        End If
        ' This raises ICB_PrtName.SelectedIndexChanged, which runs PageSizeRefresh against
        ' tmpPaperSize. So tmpPaperSize must already be loaded when this line runs.
        ICB_PrtName.SelectedItem = tmpPrinter
        ' Reset so the paper search below starts unmatched.
        vHitFlag = False

        ' PageSizeRefresh has just filled the list, so it is emptied before being filled again.
        ICB_Paper.Items.Clear()
        ' vPrtDoc now targets tmpPrinter, so these are the selected printer's sizes.
        For Each vPaper In vPrtDoc.PrinterSettings.PaperSizes
            ICB_Paper.Items.Add(vPaper.PaperName)

            If vPaper.PaperName = tmpPaperSize Then
                vPaperSize = vPaper
                vHitFlag = True
            End If
        Next

        If vHitFlag Then
            vPrtDoc.DefaultPageSettings.PaperSize = vPaperSize
        Else
            ' A saved paper name the printer lacks falls back to the printer's default paper.
            vPaperSize = vPrtDoc.DefaultPageSettings.PaperSize
            tmpPaperSize = vPaperSize.PaperName
        End If
        ' Selecting the item raises ICB_Paper.SelectedIndexChanged, which stores the same name in
        ' tmpPaperSize.
        ICB_Paper.SelectedItem = tmpPaperSize
        vHitFlag = False

        ICB_Landscape.Items.Clear()
        ICB_Landscape.Items.Add("縦")
        ICB_Landscape.Items.Add("横")

        ' False maps to index 0 (縦, portrait) and True to index 1 (横, landscape);
        ' ICB_Landscape_SelectedIndexChanged applies the inverse.
        If tmpLandscape = False Then
            ICB_Landscape.SelectedIndex = 0
        Else
            ICB_Landscape.SelectedIndex = 1
        End If

        '帳票DIR
        tmpExportDir = zenneria.AldatiaFSSystem.ExportDir
        ITB_ExpDir.Text = tmpExportDir
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' Set before closing so the caller of ShowDialog receives OK.
        DialogResult = DialogResult.OK

        With zenneria.AldatiaFSSystem
            .ExportType = tmpExportType
            .ExportDir = tmpExportDir
            .PrinterName = tmpPrinter
            .PrintSize = tmpPaperSize
            .PrintLand = tmpLandscape
        End With

        Call FormClose()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' Nothing is copied back here, so the tmp edits are dropped.
        DialogResult = DialogResult.Cancel

        FormClose()
    End Sub

    Sub FormClose()
        Me.Close()
    End Sub

    Private Sub ICB_ExpForm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ICB_ExpForm.SelectedIndexChanged
        ' Inverse of the load mapping: index 0 stores 1 (XLSX) and index 1 stores 2 (CSV).
        tmpExportType = ICB_ExpForm.SelectedIndex + 1
    End Sub

    Private Sub ICB_PrtName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ICB_PrtName.SelectedIndexChanged
        Dim vPrtDoc As New System.Drawing.Printing.PrintDocument()

        ' Runs during load and on each user pick, and the paper list is then rebuilt for that
        ' printer.
        tmpPrinter = CStr(ICB_PrtName.SelectedItem)
        vPrtDoc.PrinterSettings.PrinterName = tmpPrinter
        PageSizeRefresh(tmpPrinter)
    End Sub

    Private Sub ICB_Paper_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ICB_Paper.SelectedIndexChanged
        tmpPaperSize = CStr(ICB_Paper.SelectedItem)
    End Sub

    Private Sub ICB_Landscape_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ICB_Landscape.SelectedIndexChanged
        If ICB_Landscape.SelectedIndex = 0 Then
            tmpLandscape = False
        Else
            tmpLandscape = True
        End If
    End Sub

    Private Sub PageSizeRefresh(PrtName As String)
        Dim vPrtDoc As New System.Drawing.Printing.PrintDocument()
        Dim vPaper As PaperSize = Nothing
        Dim vPaperSize As PaperSize = Nothing

        vPrtDoc.PrinterSettings.PrinterName = PrtName
        ICB_Paper.Items.Clear()

        For Each v_Paper In vPrtDoc.PrinterSettings.PaperSizes
            ' The loop variable is an Object because PaperSizes enumerates untyped, so it is cast
            ' here.
            vPaper = CType(v_Paper, PaperSize)
            ICB_Paper.Items.Add(vPaper.PaperName)

            ' Keep the current paper when the newly chosen printer offers the same name. Otherwise
            ' fall back to its first A4 entry, and without one to the printer's default paper.
            If vPaper.PaperName = tmpPaperSize Then
                vPaperSize = vPaper
                tmpPaperSize = vPaper.PaperName
            End If
        Next

        If IsNothing(vPaperSize) Then
            For Each v_Paper In vPrtDoc.PrinterSettings.PaperSizes
                vPaper = CType(v_Paper, PaperSize)
                If vPaper.Kind = PaperKind.A4 Then
                    vPaperSize = vPaper
                    tmpPaperSize = vPaper.PaperName
                    Exit For
                End If
            Next
            If IsNothing(vPaperSize) Then tmpPaperSize = vPrtDoc.DefaultPageSettings.PaperSize.PaperName
        End If

        ' Raises ICB_Paper.SelectedIndexChanged, which keeps tmpPaperSize in step with the list.
        ICB_Paper.SelectedItem = tmpPaperSize
        vPrtDoc.DefaultPageSettings.PaperSize = vPaper
    End Sub

    Private Sub Btn_ExpDir_Click(sender As Object, e As EventArgs) Handles Btn_ExpDir.Click
        With FolderBrowserDialog1
            ' The dialog opens at the saved folder if it still exists, otherwise at
            ' ZenneriaFiles.SystemDirectory.
            If IO.Directory.Exists(tmpExportDir) Then
                .SelectedPath = tmpExportDir
            Else
                .SelectedPath = ZenneriaFiles.SystemDirectory
            End If

            ' On cancel, the text box and tmpExportDir both keep their earlier value.
            If .ShowDialog() = DialogResult.OK Then
                ITB_ExpDir.Text = .SelectedPath
                tmpExportDir = .SelectedPath
            End If
        End With
    End Sub

End Class
