' Extends TextBox so text can sit at the top, middle or bottom of a taller box, and so the control
' can take a rounded outline. The base edit control is always multiline. SetCaretRect measures the
' text, including any uncommitted IME composition captured in WndProc, and moves the edit
' control's formatting rectangle with EM_SETRECT; OnPaint then draws the text at the same point.
' Because the base stays multiline, the shadowed Multiline property only decides whether Enter and
' pasted line breaks are blocked. SetCaretRect reruns whenever the text, the alignment or the IME
' composition changes.
Imports System.Text
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles

Public Class aldatiaTextBox
    Inherits TextBox
    Private cr As Integer = 5

    ''' <summary>
    ''' Setting this rebuilds the Region from the radius and the current size. OnResize repeats this
    ''' with the stored radius so the shape follows later size changes.
    ''' </summary>
    Public Property Round() 'プロパティを宣言する
        Get
            'getアクセサの処理
            Return cr '作成したフィールドの値を返す
        End Get
        Set(ByVal value) 'valueキーワードが設定された値を取得

            cr = value '設定された値をフィールドに格納

            Me.Region = New System.Drawing.Region(zenneria.ModifierControl(cr, Me.Size))

        End Set
    End Property

    Private Declare Function ImmGetContext Lib "Imm32.dll" _
        (ByVal hwnd As IntPtr) As IntPtr
    Private Declare Function ImmReleaseContext Lib "Imm32.dll" _
        (ByVal hwnd As IntPtr, _
         ByVal himc As IntPtr) As Boolean
    Private Declare Function ImmGetCompositionString Lib "Imm32.dll" (ByVal himc As System.IntPtr, ByVal dwIndex As Integer, ByVal buf As System.Text.StringBuilder, ByVal bufLen As Integer) As Integer

    Private Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByRef lParam As aldatiaTextBox.VRect) As Int32

    Private Const EM_SETRECT As Integer = 179
    Private Const WM_IME_COMPOSITION As UInt32 = 271
    Private Const WM_IME_ENDCOMPOSITION As Int32 = 270
    Private Const WM_CHAR As Int32 = 258
    Private Const WM_PASTE As Int32 = 770
    Private Const GCS_COMPSTR As Integer = &H8

    Public Overloads Property DisableFont As Object
        Get
            Return m_Font
        End Get
        Set(value As Object)
            m_Font = value
        End Set
    End Property


#Region "メンバー変数"

    Private m_Font As Font = MyBase.Font

    Private m_VRect As VRect

    Private m_VPoint As Point

    Private m_TextVarticalAlign As VerticalAlignment = VerticalAlignment.Center

    Private m_UnDefineIMEString As String = String.Empty

    Private m_Multiline As Boolean = False


#End Region

    ''' <summary>
    ''' 複数行対応
    ''' </summary>
    Public Overloads Property Multiline As Boolean
        Get
            Return m_Multiline
        End Get
        Set(value As Boolean)
            ' Only this flag changes; the base control stays multiline as set in the constructor.
            m_Multiline = value
        End Set
    End Property

    ''' <summary>
    ''' テキストの位置
    ''' </summary>
    <Category("表示"), _
    Description("エディット コントロールに対してどのようにテキストを垂直方向に配置するかを示します。"), _
    DefaultValue(VerticalAlignment.Center), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True)> _
    Public Property TextVarticalAlign() As VerticalAlignment
        Get
            Return m_TextVarticalAlign
        End Get
        Set(ByVal value As VerticalAlignment)
            m_TextVarticalAlign = value
            Call SetCaretRect()
        End Set
    End Property

#Region "オーバーライドイベント"

    Protected Overrides Sub OnTextAlignChanged(e As EventArgs)

        MyBase.OnTextAlignChanged(e)

        Call SetCaretRect()

    End Sub


    Protected Overrides Sub OnEnabledChanged(e As EventArgs)

        MyBase.OnEnabledChanged(e)

        Me.Invalidate()

    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        MyBase.OnPaint(e)

        TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, m_VPoint, Me.ForeColor, TextFormatFlags.NoPadding)

    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)

        Me.Region = New System.Drawing.Region(zenneria.ModifierControl(cr, Me.Size))

        MyBase.OnResize(e)

    End Sub


#End Region

#Region "フォームコントロールイベント"

    Private Sub aldatiaTextBox_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged

        ' Every edit changes the measured text size, so centred or right-aligned text must be
        ' repositioned.
        Call SetCaretRect()

    End Sub

    Private Sub aldatiaTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress

        ' Enter is dropped here unless Multiline is True.
        If CStr(e.KeyChar) = vbCr AndAlso m_Multiline = False Then

            e.Handled = True

        End If

    End Sub

#End Region

#Region "カスタムイベント"

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Select Case m.Msg

            Case WM_IME_COMPOSITION

                Dim hIME As IntPtr = ImmGetContext(m.HWnd)

                m_UnDefineIMEString = String.Empty

                If hIME <> IntPtr.Zero Then

                    Dim sb As StringBuilder = New StringBuilder(New String(ChrW(0), 1024))

                    ' Reads the current uncommitted composition string so SetCaretRect can measure
                    ' the text as it will look at the caret.
                    ImmGetCompositionString(hIME, GCS_COMPSTR, sb, sb.Capacity)

                    m_UnDefineIMEString = sb.ToString()

                    Call SetCaretRect()

                    sb = Nothing

                    ImmReleaseContext(m.HWnd, hIME)

                End If

            Case WM_IME_ENDCOMPOSITION

                ' Composition has ended or been cancelled, so from now on only the committed text
                ' is measured.
                m_UnDefineIMEString = String.Empty

            Case WM_CHAR

                ' Exit Sub skips MyBase.WndProc, so the Return character never reaches the edit
                ' control.
                If m_Multiline = False AndAlso CInt(m.WParam) = Keys.Return Then Exit Sub


            Case WM_PASTE

                If m_Multiline = False Then

                    ' When the clipboard holds no text, str is Nothing and the message falls
                    ' through to the base paste.
                    Dim str As String = CStr(Clipboard.GetDataObject()?.GetData(DataFormats.Text))

                    If (str IsNot Nothing) Then

                        ' Only CR LF pairs are removed, so "a" CR LF "b" pastes as "ab". The
                        ' result replaces the selection and the base handler is skipped.
                        Me.SelectedText = str.Replace(Chr(13) + Chr(10), String.Empty)

                        Exit Sub

                    End If


                End If

        End Select

        MyBase.WndProc(m)

    End Sub

    Private Sub SetCaretRect()

        Dim BEX As Integer
        Dim BEY As Integer

        Select Case Me.BorderStyle

            Case Windows.Forms.BorderStyle.None

                BEX = 0

                BEY = 0

            Case Windows.Forms.BorderStyle.FixedSingle

                BEX = SystemInformation.BorderSize.Width

                BEY = SystemInformation.BorderSize.Height

            Case Windows.Forms.BorderStyle.Fixed3D

                BEX = SystemInformation.Border3DSize.Width

                BEY = SystemInformation.Border3DSize.Height

        End Select

        If m_TextVarticalAlign = VerticalAlignment.Top Then

            ' With top alignment only Y is set; X keeps its previous value.
            m_VPoint.Y = BEY

        Else

            Dim str As String = MyBase.Text

            ' The composition text is spliced in at the caret, replacing any selection, to match
            ' what the box will show.
            If m_UnDefineIMEString <> String.Empty Then

                If MyBase.SelectionLength = 0 Then

                    str = str.Insert(Me.SelectionStart, m_UnDefineIMEString)

                Else

                    str = str.Remove(Me.SelectionStart, MyBase.SelectionLength).Insert(Me.SelectionStart, m_UnDefineIMEString)

                End If

            End If

            If str = String.Empty Then

                ' An empty string is swapped for one space so the measurement still yields a line
                ' height for vertical placement.
                str = Space(1)

            End If

            Dim sf As SizeF
            Using g As Graphics = CreateGraphics()
                sf = g.MeasureString(str, Me.Font, Me.ClientSize.Width)
            End Using

            Dim FOR_LINE As Integer = 16

            If m_TextVarticalAlign = VerticalAlignment.Bottom Then
                m_VPoint.Y = Me.ClientSize.Height - sf.Height + BEY
            Else

                ' Centres the measured block within the height less both borders: Height 30, BEY 2
                ' and a text height of 16 give (30 - 4) / 2 - 8 = 5.
                m_VPoint.Y = ((Me.Height - (BEY * 2)) / 2) - (sf.Height / 2)
            End If

            If Me.TextAlign = HorizontalAlignment.Left Then

                m_VPoint.X = BEX

            ElseIf Me.TextAlign = HorizontalAlignment.Right Then

                m_VPoint.X = Me.Width - FOR_LINE - (sf.Width - 2) + BEX

            Else

                ' Width 120, BEX 2 and a text width of 40 give (120 - 16 - 4) / 2 - 20 = 30.
                m_VPoint.X = ((Me.Width - FOR_LINE - (BEX * 2)) / 2) - (sf.Width / 2)

            End If

        End If

        m_VRect.Left = m_VPoint.X

        m_VRect.Top = m_VPoint.Y

        m_VRect.Right = Me.Width

        m_VRect.Bottom = Me.Height

        ' EM_SETRECT moves the edit control's formatting rectangle, so typing and the caret start
        ' at the computed point. The rectangle runs to the control's full width and height.
        Call SendMessage(MyBase.Handle, EM_SETRECT, 0, m_VRect)

    End Sub

#End Region

#Region " AldatiaTextBox(コンストラクタ) "

    Public Sub New()

        Call InitializeComponent()

        ' The base must be multiline for EM_SETRECT to take effect, whatever the shadowed
        ' Multiline holds.
        MyBase.Multiline = True

        Me.Font = New Font("Yu Gothic UI", 9, (FontStyle.Bold), GraphicsUnit.Point, CType(128, Byte))

        Me.TextVarticalAlign = VerticalAlignment.Center

    End Sub


#End Region

#Region "Structure"

    Private Structure VRect

        Dim Left As Integer

        Dim Top As Integer

        Dim Right As Integer

        Dim Bottom As Integer

    End Structure

#End Region

End Class
