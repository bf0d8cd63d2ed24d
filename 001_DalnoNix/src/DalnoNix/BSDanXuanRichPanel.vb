' Implements a question panel that shows a rich-text stem, up to seven lettered options A to G, a
' reference-answer strip and an analysis box, and scores the learner's choice. Setting the
' question type switches all seven option controls between single and multiple mode. Setting the
' stem or any option text rebuilds its RTF with a prefix, then calls BSTiaoZhengHight to resize
' the panel. When an option's checked state changes, the answer is rebuilt from the ticked
' options, written back through BSXieRuDaAn (which raises XieRuDaAn and updates the bound tile)
' and scored into BSHuoDeFenShu. Scoring must happen before BSIsShowDaAn is turned on, because
' that setter reads the score to mark the tile right or wrong.
Imports System.ComponentModel
Imports DalnoNix.BS.CG.WindowUI
Namespace DalnoNix
Public Class BSDanXuanRichPanel
    '实现回答一道题的时候
    '可以回答多个单选 或者多个多选题

#Region "定义一些基本参数"
    ''' <summary>
    ''' Question id, passed as the first argument of both the XieRuDaAn and JiuCuo events.
    ''' </summary>
    Private _BSTiHao As Integer = 0


    ''' <summary>
    ''' Raw stem text as given. A value starting with {\rtf1 is shown as RTF with a number prefix;
    ''' anything else is shown as plain text.
    ''' </summary>
    Private _BSTiMuRTF As String = ""
    ''' <summary>
    ''' Stored and repainted on change, but the drawing code here does not paint it.
    ''' </summary>
    Private _BSTiMuImg As Image = Nothing

    ''' <summary>
    ''' Raw option texts for A to G. BSTiaoZhengHight treats any non-empty value as a visible option
    ''' and adds its height.
    ''' </summary>
    Private _BSARTF As String = ""
    Private _BSBRTF As String = ""
    Private _BSCRTF As String = ""
    Private _BSDRTF As String = ""
    Private _BSERTF As String = ""
    Private _BSFRTF As String = ""
    Private _BSGRTF As String = ""

    ''' <summary>
    ''' Reference answer, always stored upper-case. When it is empty, both scoring paths give 0 and
    ''' show the close icon.
    ''' </summary>
    Private _BSCanKaoDaAn As String = ""
    ''' <summary>
    ''' Current answer as a string of option letters, e.g. "AC" for a multiple-choice answer or "B"
    ''' for a single-choice one.
    ''' </summary>
    Private _BSXieRuDaAn As String = ""

    Private _BSJieXi As String = ""
    ''' <summary>
    ''' Full marks for the question, partial credit per correctly chosen letter, and the score from
    ''' the most recent scoring run.
    ''' </summary>
    Private _BSFenZhi As Decimal = 0
    Private _BSLouXuanFenZhi As Decimal = 0
    Private _BSHuoDeFenShu As Decimal = 0

    Private _BSIsShowDaAn As Boolean = False
    Private _BSIsShowJieXi As Boolean = False

    ''' <summary>
    ''' "单选" selects single mode and "多选" multiple mode; any other text is handled the same way as
    ''' single mode throughout.
    ''' </summary>
    Private _BSDaTiLeiXing As String = ""

    ''' <summary>
    ''' Raised from the BSXieRuDaAn setter with the question id, the big and small question indexes
    ''' and the new answer string.
    ''' </summary>
    Public Event XieRuDaAn(ByVal timuID As Integer, ByVal datixuhao As Integer, ByVal xiaotixuhao As Integer, ByVal daan As String)
    ''' <summary>
    ''' Raised when BsLabel4 is clicked, with the same identifying indexes as XieRuDaAn but no
    ''' answer.
    ''' </summary>
    Public Event JiuCuo(ByVal timuID As Integer, ByVal datixuhao As Integer, ByVal xiaotixuhao As Integer)
    Private _BSDaTiXuHao As Integer = 0
    Public Property BSDaTiXuHao() As Integer
        Get
            Return _BSDaTiXuHao
        End Get
        Set(ByVal value As Integer)
            _BSDaTiXuHao = value
        End Set
    End Property
    ''' <summary>
    ''' Besides identifying the question in events, this index numbers the stem. It must therefore
    ''' be set before BSTiMuRTF, which bakes the number in when assigned.
    ''' </summary>
    Private _BSXiaoTiXuHao As Integer = 0
    Public Property BSXiaoTiXuHao() As Integer
        Get
            Return _BSXiaoTiXuHao
        End Get
        Set(ByVal value As Integer)
            _BSXiaoTiXuHao = value
        End Set
    End Property
    Private _BSOffset As New Size(20, 0) '整体的偏移量

    Private _CornerRadius As Integer = 1
    Private _HeightLightBolorColor As Color = Color.FromArgb(232, 232, 232)
    Private _BackColor As Color = Color.FromArgb(255, 255, 255)
    Private _LineHight As Integer = 50

    Private _LinekColor As Color = Color.FromArgb(232, 232, 232)

    Private _BSIsOnFooDaAn As Boolean = False
    Private _BSIsOnFooJieXi As Boolean = False
    ''' <summary>
    ''' Optional tile linked to this question. Every status update checks it for Nothing first, so
    ''' the panel works without one.
    ''' </summary>
    Private _BSDanXuanButton As BSDanXuanButton
#End Region

    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("大题类型")> _
  Public Property BSDaTiLeiXing() As String
        Get
            Return _BSDaTiLeiXing
        End Get

        Set(ByVal value As String)
            ' Single mode sets BSDanXuanOrDuoXuan True on all seven options and multiple mode sets
            ' it False. Unrecognised text falls back to True, matching how GetXieRuDaAn and both
            ' scoring paths treat it.
            _BSDaTiLeiXing = value
            If _BSDaTiLeiXing = "单选" Then
                BsDanXuanRich1.BSDanXuanOrDuoXuan = True
                BsDanXuanRich2.BSDanXuanOrDuoXuan = True
                BsDanXuanRich3.BSDanXuanOrDuoXuan = True
                BsDanXuanRich4.BSDanXuanOrDuoXuan = True
                BsDanXuanRich5.BSDanXuanOrDuoXuan = True
                BsDanXuanRich6.BSDanXuanOrDuoXuan = True
                BsDanXuanRich7.BSDanXuanOrDuoXuan = True
            ElseIf _BSDaTiLeiXing = "多选" Then
                BsDanXuanRich1.BSDanXuanOrDuoXuan = False
                BsDanXuanRich2.BSDanXuanOrDuoXuan = False
                BsDanXuanRich3.BSDanXuanOrDuoXuan = False
                BsDanXuanRich4.BSDanXuanOrDuoXuan = False
                BsDanXuanRich5.BSDanXuanOrDuoXuan = False
                BsDanXuanRich6.BSDanXuanOrDuoXuan = False
                BsDanXuanRich7.BSDanXuanOrDuoXuan = False
            Else
                BsDanXuanRich1.BSDanXuanOrDuoXuan = True
                BsDanXuanRich2.BSDanXuanOrDuoXuan = True
                BsDanXuanRich3.BSDanXuanOrDuoXuan = True
                BsDanXuanRich4.BSDanXuanOrDuoXuan = True
                BsDanXuanRich5.BSDanXuanOrDuoXuan = True
                BsDanXuanRich6.BSDanXuanOrDuoXuan = True
                BsDanXuanRich7.BSDanXuanOrDuoXuan = True
            End If
            ' The type text is also shown as the caption of BsButton1.
            BsButton1.Text = value
            Me.Invalidate()
        End Set
    End Property


    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("是否显示解析")> _
  Public Property BSIsShowJieXi() As Boolean
        Get
            Return _BSIsShowJieXi
        End Get
        Set(ByVal value As Boolean)
            _BSIsShowJieXi = value
            ' The height is recomputed because the analysis box counts toward the panel height
            ' only while shown, and only when the answer area is shown too.
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
     <Browsable(True)> _
    <Description("是否显示答案")> _
    Public Property BSIsShowDaAn() As Boolean
        Get
            Return _BSIsShowDaAn
        End Get
        Set(ByVal value As Boolean)
            _BSIsShowDaAn = value
            ' Hiding the answer also hides the analysis and sets BSOnFoo True on every option;
            ' showing it sets BSOnFoo False on all of them.
            If _BSIsShowDaAn = False Then
                BSIsShowJieXi = False
                BsDanXuanRich1.BSOnFoo = True
                BsDanXuanRich2.BSOnFoo = True
                BsDanXuanRich3.BSOnFoo = True
                BsDanXuanRich4.BSOnFoo = True
                BsDanXuanRich5.BSOnFoo = True
                BsDanXuanRich6.BSOnFoo = True
                BsDanXuanRich7.BSOnFoo = True
            Else
                BsDanXuanRich1.BSOnFoo = False
                BsDanXuanRich2.BSOnFoo = False
                BsDanXuanRich3.BSOnFoo = False
                BsDanXuanRich4.BSOnFoo = False
                BsDanXuanRich5.BSOnFoo = False
                BsDanXuanRich6.BSOnFoo = False
                BsDanXuanRich7.BSOnFoo = False
                ' The tile becomes YIXUAN only when the stored score equals full marks, otherwise
                ' CUOWU. With full marks 4 and a partial score of 3, the tile shows CUOWU.
                If Me.BSHuoDeFenShu = Me.BSFenZhi Then
                    If Not _BSDanXuanButton Is Nothing Then
                        _BSDanXuanButton.BSZhuangTai = BSDanXuanButton.ZhuangTai.YIXUAN
                    End If
                Else
                    If Not _BSDanXuanButton Is Nothing Then
                        _BSDanXuanButton.BSZhuangTai = BSDanXuanButton.ZhuangTai.CUOWU
                    End If
                End If

            End If
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
     <Browsable(True)> _
    <Description("获得分数")> _
    Public Property BSHuoDeFenShu() As Decimal
        Get
            Return _BSHuoDeFenShu
        End Get
        Set(ByVal value As Decimal)
            ' Only stores and repaints. The two scoring paths write this value, and BSIsShowDaAn
            ' compares it with BSFenZhi.
            _BSHuoDeFenShu = value
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
     <Browsable(True)> _
    <Description("漏选每题分值")> _
    Public Property BSLouXuanFenZhi() As Decimal
        Get
            Return _BSLouXuanFenZhi
        End Get
        Set(ByVal value As Decimal)
            ' Used only for multiple choice: each chosen letter earns this much when all chosen
            ' letters are correct, capped at BSFenZhi.
            _BSLouXuanFenZhi = value
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
        <Browsable(True)> _
    <Description("每题分值")> _
    Public Property BSFenZhi() As Decimal
        Get
            Return _BSFenZhi
        End Get
        Set(ByVal value As Decimal)
            _BSFenZhi = value
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
       <Browsable(True)> _
    <Description("解析")> _
    Public Property BSJieXi() As String
        Get
            Return _BSJieXi
        End Get
        Set(ByVal value As String)
            _BSJieXi = value
            ' The first six characters decide the format: an RTF header loads RichTextBox2 through
            ' Rtf, and any other text is shown literally.
            If Mid(value, 1, 6) = "{\rtf1" Then
                RichTextBox2.Rtf = _BSJieXi
            Else
                RichTextBox2.Text = _BSJieXi
            End If
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property


    <Category("TXProperties")> _
     <Browsable(True)> _
    <Description("写入答案答案")> _
  Public Property BSXieRuDaAn() As String
        Get
            Return _BSXieRuDaAn
        End Get
        Set(ByVal value As String)
            _BSXieRuDaAn = value
            ' A non-empty answer marks the tile YIXUAN and an empty one WEIXUAN. XieRuDaAn is
            ' raised on every assignment, even when the value is unchanged.
            If value <> "" Then
                If Not _BSDanXuanButton Is Nothing Then
                    _BSDanXuanButton.BSZhuangTai = BSDanXuanButton.ZhuangTai.YIXUAN
                End If
            Else
                If Not _BSDanXuanButton Is Nothing Then
                    _BSDanXuanButton.BSZhuangTai = BSDanXuanButton.ZhuangTai.WEIXUAN
                End If
            End If
            RaiseEvent XieRuDaAn(BSTiHao, BSDaTiXuHao, BSXiaoTiXuHao, _BSXieRuDaAn)
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
       <Browsable(True)> _
    <Description("写入初始化答案")> _
  Public WriteOnly Property BSXieRuDaAnloing() As String
        Set(ByVal value As String)
            ' Restores a saved answer. It shows the answer in BsLabel1 and stores it in the field
            ' directly, so XieRuDaAn is not raised here, unlike the BSXieRuDaAn setter.
            BsLabel1.BSText = value
            _BSXieRuDaAn = value
            ' Only ticks options whose letters appear in the value. Options already ticked but
            ' absent from the value keep their state.
            SetXuanXiangXuanZhong(_BSXieRuDaAn)
            If value <> "" Then
                If Not _BSDanXuanButton Is Nothing Then
                    _BSDanXuanButton.BSZhuangTai = BSDanXuanButton.ZhuangTai.YIXUAN
                End If
            Else
                If Not _BSDanXuanButton Is Nothing Then
                    _BSDanXuanButton.BSZhuangTai = BSDanXuanButton.ZhuangTai.WEIXUAN
                End If
            End If

            ' Scores from GetXieRuDaAn(), i.e. from the ticked options rather than from the string
            ' passed in. This block duplicates the scoring in the checked-changed handler, so both
            ' must be changed together.
            If Me.BSCanKaoDaAn = "" Then
                BsLabel1.BSIcoImageRight = My.Resources.close1
                Me.BSHuoDeFenShu = 0
            Else
                If Me.BSDaTiLeiXing = "单选" Then
                    If Me.BSCanKaoDaAn = GetXieRuDaAn() Then
                        BsLabel1.BSIcoImageRight = My.Resources.check
                        Me.BSHuoDeFenShu = Me.BSFenZhi
                    Else
                        BsLabel1.BSIcoImageRight = My.Resources.close1
                        Me.BSHuoDeFenShu = 0
                    End If
                ElseIf Me.BSDaTiLeiXing = "多选" Then
                    If Me.BSCanKaoDaAn = GetXieRuDaAn() Then
                        BsLabel1.BSIcoImageRight = My.Resources.check
                        Me.BSHuoDeFenShu = Me.BSFenZhi
                    Else
                        BsLabel1.BSIcoImageRight = My.Resources.close1
                        ' Not an exact match: partial credit may apply. For example, reference
                        ' "ABC" and answer "AB" with 1.5 per letter and full marks 4 gives 3.
                        Me.BSHuoDeFenShu = GetDuoXuanDeFen(Me.BSFenZhi, Me.BSLouXuanFenZhi, Me.BSCanKaoDaAn, GetXieRuDaAn())

                    End If
                Else
                    If Me.BSCanKaoDaAn = GetXieRuDaAn() Then
                        BsLabel1.BSIcoImageRight = My.Resources.check
                        Me.BSHuoDeFenShu = Me.BSFenZhi
                    Else
                        BsLabel1.BSIcoImageRight = My.Resources.close1
                        Me.BSHuoDeFenShu = 0
                    End If
                End If
            End If
            Me.Invalidate()
        End Set

    End Property


    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("参考答案")> _
    Public Property BSCanKaoDaAn() As String
        Get
            Return _BSCanKaoDaAn
        End Get
        Set(ByVal value As String)
            ' Upper-casing lets input like "ac" match the upper-case letters GetXieRuDaAn builds.
            ' A full match also needs the letters in A to G order, since "CA" never equals the
            ' built "AC". The value must not be Nothing, because ToUpper is called on it.
            _BSCanKaoDaAn = value.ToUpper()
            BsLabel2.BSText = _BSCanKaoDaAn
            Me.Invalidate()
        End Set
    End Property


    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("选项G内容")> _
    Public Property BSGRTF() As String
        Get
            Return _BSGRTF
        End Get
        Set(ByVal value As String)
            _BSGRTF = value

            Try
                ' An RTF value is loaded into a temporary RichTextBox, "G." is inserted at
                ' position 0, and the combined RTF is handed to option 7. A plain-text value is
                ' only stored, though it still counts toward the height.
                If Mid(value, 1, 6) = "{\rtf1" Then
                    Dim myRichTextBox As New RichTextBox
                    myRichTextBox.Text = ""
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedRtf = _BSGRTF
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedText = "G."
                    myRichTextBox.SelectAll()
                    BsDanXuanRich7.BSRTF = myRichTextBox.SelectedRtf
                    myRichTextBox.Dispose()
                End If
            Catch ex As Exception
            End Try
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("选项F内容")> _
    Public Property BSFRTF() As String
        Get
            Return _BSFRTF
        End Get
        Set(ByVal value As String)
            _BSFRTF = value

            Try
                ' Same steps as BSGRTF, with the prefix "F." and the result going to option 6.
                If Mid(value, 1, 6) = "{\rtf1" Then
                    Dim myRichTextBox As New RichTextBox
                    myRichTextBox.Text = ""
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedRtf = _BSFRTF
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedText = "F."
                    myRichTextBox.SelectAll()
                    BsDanXuanRich6.BSRTF = myRichTextBox.SelectedRtf
                    myRichTextBox.Dispose()
                End If
            Catch ex As Exception
            End Try
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("选项E内容")> _
  Public Property BSERTF() As String
        Get
            Return _BSERTF
        End Get
        Set(ByVal value As String)
            _BSERTF = value

            Try
                ' Same steps as BSGRTF, with the prefix "E." and the result going to option 5.
                If Mid(value, 1, 6) = "{\rtf1" Then
                    Dim myRichTextBox As New RichTextBox
                    myRichTextBox.Text = ""
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedRtf = _BSERTF
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedText = "E."
                    myRichTextBox.SelectAll()
                    BsDanXuanRich5.BSRTF = myRichTextBox.SelectedRtf
                    myRichTextBox.Dispose()
                End If
            Catch ex As Exception
            End Try
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property


    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("选项D内容")> _
  Public Property BSDRTF() As String
        Get
            Return _BSDRTF
        End Get
        Set(ByVal value As String)
            _BSDRTF = value

            Try
                ' Same steps as BSGRTF, with the prefix "D." and the result going to option 4.
                If Mid(value, 1, 6) = "{\rtf1" Then
                    Dim myRichTextBox As New RichTextBox
                    myRichTextBox.Text = ""
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedRtf = _BSDRTF
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedText = "D."
                    myRichTextBox.SelectAll()
                    BsDanXuanRich4.BSRTF = myRichTextBox.SelectedRtf
                    myRichTextBox.Dispose()
                End If
            Catch ex As Exception
            End Try
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
  <Browsable(True)> _
  <Description("选项C内容")> _
  Public Property BSCRTF() As String
        Get
            Return _BSCRTF
        End Get
        Set(ByVal value As String)
            _BSCRTF = value

            Try
                ' Same steps as BSGRTF, with the prefix "C." and the result going to option 3.
                If Mid(value, 1, 6) = "{\rtf1" Then
                    Dim myRichTextBox As New RichTextBox
                    myRichTextBox.Text = ""
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedRtf = _BSCRTF
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedText = "C."
                    myRichTextBox.SelectAll()
                    BsDanXuanRich3.BSRTF = myRichTextBox.SelectedRtf
                    myRichTextBox.Dispose()
                End If
            Catch ex As Exception
            End Try
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
  <Browsable(True)> _
  <Description("选项B内容")> _
  Public Property BSBRTF() As String
        Get
            Return _BSBRTF
        End Get
        Set(ByVal value As String)
            _BSBRTF = value

            Try
                ' Same steps as BSGRTF, with the prefix "B." and the result going to option 2.
                If Mid(value, 1, 6) = "{\rtf1" Then
                    Dim myRichTextBox As New RichTextBox
                    myRichTextBox.Text = ""
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedRtf = _BSBRTF
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedText = "B."
                    myRichTextBox.SelectAll()
                    BsDanXuanRich2.BSRTF = myRichTextBox.SelectedRtf
                    myRichTextBox.Dispose()
                End If
            Catch ex As Exception
            End Try
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
        <Browsable(True)> _
      <Description("选项A内容")> _
      Public Property BSARTF() As String
        Get
            Return _BSARTF
        End Get
        Set(ByVal value As String)
            _BSARTF = value

            Try
                ' Same steps as BSGRTF, with the prefix "A." and the result going to option 1.
                If Mid(value, 1, 6) = "{\rtf1" Then
                    Dim myRichTextBox As New RichTextBox
                    myRichTextBox.Text = ""
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedRtf = _BSARTF
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedText = "A."
                    myRichTextBox.SelectAll()
                    BsDanXuanRich1.BSRTF = myRichTextBox.SelectedRtf
                    myRichTextBox.Dispose()
                End If
            Catch ex As Exception
            End Try
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("题目图片")> _
  Public Property BSTiMuImg() As Image
        Get
            Return _BSTiMuImg
        End Get
        Set(ByVal value As Image)
            _BSTiMuImg = value

            Me.Invalidate()
        End Set
    End Property


    <Category("TXProperties")> _
        <Browsable(True)> _
    <Description("题目内容")> _
    Public Property BSTiMuRTF() As String
        Get
            Return _BSTiMuRTF
        End Get
        Set(ByVal value As String)
            _BSTiMuRTF = value

            Try
                If Mid(value, 1, 6) = "{\rtf1" Then
                    Dim myRichTextBox As New RichTextBox
                    myRichTextBox.Text = ""
                    myRichTextBox.SelectionStart = 0
                    myRichTextBox.SelectedRtf = _BSTiMuRTF
                    ' The prefix is four spaces plus BSXiaoTiXuHao + 1 and a dot, so index 2 gives
                    ' "    3.". A negative index leaves the stem unnumbered.
                    If BSXiaoTiXuHao >= 0 Then
                        myRichTextBox.SelectionStart = 0
                        myRichTextBox.SelectedText = "    " & (BSXiaoTiXuHao + 1).ToString & "."
                    End If

                    myRichTextBox.SelectAll()

                    RichTextBox1.Rtf = myRichTextBox.SelectedRtf
                    myRichTextBox.Dispose()
                Else
                    ' Plain text gets the same number prefix by string concatenation instead of
                    ' RTF insertion.
                    If BSXiaoTiXuHao >= 0 Then
                        RichTextBox1.Text = "    " & (BSXiaoTiXuHao + 1).ToString & "." & _BSTiMuRTF
                    Else
                        RichTextBox1.Text = _BSTiMuRTF
                    End If

                End If
            Catch ex As Exception
            End Try
            BSTiaoZhengHight()
            Me.Invalidate()
        End Set
    End Property


    <Category("TXProperties")> _
        <Browsable(True)> _
    <Description("题号")> _
  Public Property BSTiHao() As Integer
        Get
            Return _BSTiHao
        End Get
        Set(ByVal value As Integer)
            _BSTiHao = value
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("绑定到标签块")> _
     Public Property BSDanXuanButton() As BSDanXuanButton
        Get
            Return _BSDanXuanButton
        End Get
        Set(ByVal value As BSDanXuanButton)
            _BSDanXuanButton = value
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
   <Browsable(True)> _
   <Description("圆角的半径值")> _
   <DefaultValue(1)> _
   Public Property BSCornerRadius() As Integer
        Get
            Return _CornerRadius
        End Get
        Set(ByVal value As Integer)
            _CornerRadius = value
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
   <Browsable(True)> _
   <Description("边框的高亮色")> _
   Public Property BSHeightLightBolorColor() As Color
        Get
            Return _HeightLightBolorColor
        End Get
        Set(ByVal value As Color)
            _HeightLightBolorColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
    <Browsable(True)> _
    <Description("分割线颜色")> _
    Public Property BSLinekColor() As Color
        Get
            Return _LinekColor
        End Get
        Set(ByVal value As Color)
            _LinekColor = value
            Me.Invalidate()
        End Set
    End Property

    <Category("TXProperties")> _
  <Browsable(True)> _
 <Description("背景颜色")> _
    Public Property BSBackColor() As Color
        Get
            Return _BackColor
        End Get
        Set(ByVal value As Color)
            _BackColor = value
            ' The colour is pushed to both rich text boxes and all seven options so they blend
            ' with the filled background DrawBorder paints.
            RichTextBox1.BackColor = _BackColor
            RichTextBox2.BackColor = _BackColor
            BsDanXuanRich1.BackColor = _BackColor
            BsDanXuanRich2.BackColor = _BackColor
            BsDanXuanRich3.BackColor = _BackColor
            BsDanXuanRich4.BackColor = _BackColor
            BsDanXuanRich5.BackColor = _BackColor
            BsDanXuanRich6.BackColor = _BackColor
            BsDanXuanRich7.BackColor = _BackColor
            Me.Invalidate()
        End Set
    End Property


    <Category("TXProperties")> _
   <Browsable(True)> _
   <Description("偏移大小")> _
    Public Property BSOffset() As Size
        Get
            Return _BSOffset
        End Get
        Set(ByVal value As Size)
            _BSOffset = value
            Me.Invalidate()
        End Set
    End Property


    Private Sub BSDanXuanRichPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub BSDanXuanRichPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        DrawBorder(e.Graphics)

    End Sub

    Private Sub DrawBorder(ByVal g As Graphics)
        GDIHelper.InitializeGraphics(g)
        ' One pixel narrower and shorter than the control, so the right and bottom border lines
        ' fall inside the drawable area.
        Dim tmpRect As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Dim RoundPath As New RoundRectangle(tmpRect, _CornerRadius)

        Dim tmpColor As Color = BSBackColor
        ' Fills the rounded shape with the background colour, using it as both gradient ends for a
        ' flat fill.
        GDIHelper.FillPath(g, RoundPath, tmpColor, tmpColor)
        '把边框背景色按照默认颜色重绘一遍

        GDIHelper.DrawPathBorder(g, RoundPath, BSBackColor)
        ' The border is stroked first in the background colour, then in the highlight colour over
        ' it.
        GDIHelper.DrawPathBorder(g, RoundPath, _HeightLightBolorColor)


        ' A further one-pixel border is drawn on the outside of the path in the highlight colour.
        GDIHelper.DrawPathOuterBorder(g, RoundPath, _HeightLightBolorColor, 1)

    End Sub

    Private Sub BsLabel3_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BsLabel3.MouseClick
        ' Toggles the analysis box; the property setter recomputes the height and repaints.
        BSIsShowJieXi = Not BSIsShowJieXi
    End Sub

    Private Sub BsLabel4_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BsLabel4.MouseClick
        ' Only reports the request with the question's id and indexes; handling is left to
        ' subscribers.
        RaiseEvent JiuCuo(BSTiHao, BSDaTiXuHao, BSXiaoTiXuHao)
    End Sub

    Private Sub BsDanXuanRich1_BSCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BsDanXuanRich1.BSCheckedChanged, BsDanXuanRich2.BSCheckedChanged, BsDanXuanRich3.BSCheckedChanged, BsDanXuanRich4.BSCheckedChanged, BsDanXuanRich5.BSCheckedChanged, BsDanXuanRich6.BSCheckedChanged, BsDanXuanRich7.BSCheckedChanged
        ' The guard runs writing and scoring only when the rebuilt answer differs from what
        ' BsLabel1 shows, so repeated events for the same selection do nothing.
        If BsLabel1.BSText <> GetXieRuDaAn() Then
            BsLabel1.BSText = GetXieRuDaAn()
            ' Assigning through the property, not the field, raises XieRuDaAn and updates the
            ' bound tile.
            Me.BSXieRuDaAn = GetXieRuDaAn()
            If Me.BSCanKaoDaAn = "" Then
                BsLabel1.BSIcoImageRight = My.Resources.close1
                Me.BSHuoDeFenShu = 0
            Else
                If Me.BSDaTiLeiXing = "单选" Then
                    If Me.BSCanKaoDaAn = GetXieRuDaAn() Then
                        BsLabel1.BSIcoImageRight = My.Resources.check
                        Me.BSHuoDeFenShu = Me.BSFenZhi
                    Else
                        BsLabel1.BSIcoImageRight = My.Resources.close1
                        Me.BSHuoDeFenShu = 0
                    End If
                ElseIf Me.BSDaTiLeiXing = "多选" Then
                    If Me.BSCanKaoDaAn = GetXieRuDaAn() Then
                        BsLabel1.BSIcoImageRight = My.Resources.check
                        Me.BSHuoDeFenShu = Me.BSFenZhi
                    Else
                        BsLabel1.BSIcoImageRight = My.Resources.close1
                        Me.BSHuoDeFenShu = GetDuoXuanDeFen(Me.BSFenZhi, Me.BSLouXuanFenZhi, Me.BSCanKaoDaAn, GetXieRuDaAn())

                    End If
                Else
                    If Me.BSCanKaoDaAn = GetXieRuDaAn() Then
                        BsLabel1.BSIcoImageRight = My.Resources.check
                        Me.BSHuoDeFenShu = Me.BSFenZhi
                    Else
                        BsLabel1.BSIcoImageRight = My.Resources.close1
                        Me.BSHuoDeFenShu = 0
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Partial credit for a multiple-choice answer that is not an exact match. Every chosen letter
    ''' must appear in the reference; a single wrong letter yields 0. Otherwise the result is the
    ''' letter count times the per-letter value, capped at full marks. An empty answer passes the
    ''' subset test but scores 0.
    ''' </summary>
    Private Function GetDuoXuanDeFen(ByVal FenZhi As Decimal, ByVal LouXuanFenZhi As Decimal, ByVal CanKaoDaAn As String, ByVal XieRuDaAn As String) As Decimal
        Dim isSubset As Boolean = True
        For Each xuanXiang As Char In XieRuDaAn
            If InStr(CanKaoDaAn, xuanXiang) = 0 Then isSubset = False
        Next
        If isSubset Then
            ' Reference "ABC", answer "AB", 1.5 per letter and full marks 4 gives 2 × 1.5 = 3,
            ' which is under the cap, so 3. With 2.5 per letter, 5 exceeds 4 and 4 is returned.
            Return IIf(XieRuDaAn.Length * LouXuanFenZhi > FenZhi, FenZhi, XieRuDaAn.Length * LouXuanFenZhi)
        End If

        Return 0
    End Function


    Private Sub SetXuanXiangXuanZhong(ByVal str As String)
        ' Upper-casing lets lower-case saved answers tick the right options. Each letter is tested
        ' independently, so order and repeats in the string do not matter.
        str = str.ToUpper()
        If InStr(str, "A") > 0 Then
            BsDanXuanRich1.BSChecked = True
        End If
        If InStr(str, "B") > 0 Then
            BsDanXuanRich2.BSChecked = True
        End If
        If InStr(str, "C") > 0 Then
            BsDanXuanRich3.BSChecked = True
        End If
        If InStr(str, "D") > 0 Then
            BsDanXuanRich4.BSChecked = True
        End If
        If InStr(str, "E") > 0 Then
            BsDanXuanRich5.BSChecked = True
        End If
        If InStr(str, "F") > 0 Then
            BsDanXuanRich6.BSChecked = True
        End If
        If InStr(str, "G") > 0 Then
            BsDanXuanRich7.BSChecked = True
        End If

    End Sub

    Private Function GetXieRuDaAn() As String
        ' Single mode returns only the first ticked option in A to G order, or "" when none is
        ' ticked.
        If Me.BSDaTiLeiXing = "单选" Then
            If BsDanXuanRich1.BSChecked = True Then
                Return "A"
            ElseIf BsDanXuanRich2.BSChecked = True Then
                Return "B"
            ElseIf BsDanXuanRich3.BSChecked = True Then
                Return "C"
            ElseIf BsDanXuanRich4.BSChecked = True Then
                Return "D"
            ElseIf BsDanXuanRich5.BSChecked = True Then
                Return "E"
            ElseIf BsDanXuanRich6.BSChecked = True Then
                Return "F"
            ElseIf BsDanXuanRich7.BSChecked = True Then
                Return "G"
            Else
                Return ""
            End If

        ElseIf Me.BSDaTiLeiXing = "多选" Then

            ' Multiple mode concatenates ticked letters in fixed A to G order, so ticking C and
            ' then A yields "AC".
            Dim myStr As String = ""
            If BsDanXuanRich1.BSChecked = True Then
                myStr = myStr & "A"
            End If
            If BsDanXuanRich2.BSChecked = True Then
                myStr = myStr & "B"
            End If
            If BsDanXuanRich3.BSChecked = True Then
                myStr = myStr & "C"
            End If
            If BsDanXuanRich4.BSChecked = True Then
                myStr = myStr & "D"
            End If
            If BsDanXuanRich5.BSChecked = True Then
                myStr = myStr & "E"
            End If
            If BsDanXuanRich6.BSChecked = True Then
                myStr = myStr & "F"
            End If
            If BsDanXuanRich7.BSChecked = True Then
                myStr = myStr & "G"
            End If
            Return myStr
        Else
            ' Unrecognised types behave like single mode.
            If BsDanXuanRich1.BSChecked = True Then
                Return "A"
            ElseIf BsDanXuanRich2.BSChecked = True Then
                Return "B"
            ElseIf BsDanXuanRich3.BSChecked = True Then
                Return "C"
            ElseIf BsDanXuanRich4.BSChecked = True Then
                Return "D"
            ElseIf BsDanXuanRich5.BSChecked = True Then
                Return "E"
            ElseIf BsDanXuanRich6.BSChecked = True Then
                Return "F"
            ElseIf BsDanXuanRich7.BSChecked = True Then
                Return "G"
            Else
                Return ""
            End If
        End If

    End Function


    Private Sub RichTextBox1_ContentsResized(ByVal sender As Object, ByVal e As System.Windows.Forms.ContentsResizedEventArgs) Handles RichTextBox1.ContentsResized
        ' The stem box follows its content height but never drops below 22; content of 15 gives 22
        ' and content of 40 gives 40. BSTiaoZhengHight reads this height, so the panel follows it
        ' only when next recomputed.
        If e.NewRectangle.Height < 22 Then
            RichTextBox1.Height = 22
        Else
            RichTextBox1.Height = e.NewRectangle.Height
        End If
    End Sub

    Private Sub RichTextBox2_ContentsResized(ByVal sender As Object, ByVal e As System.Windows.Forms.ContentsResizedEventArgs) Handles RichTextBox2.ContentsResized
        ' Same 22-pixel minimum for the analysis box.
        If e.NewRectangle.Height < 22 Then
            RichTextBox2.Height = 22
        Else
            RichTextBox2.Height = e.NewRectangle.Height
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the panel height from its parts. It adds the top padding and the stem box, then
    ''' each non-empty option with its spacer panel, then myPanel1's top padding. Next comes the
    ''' answer strip when the answer is shown, then the analysis box when the analysis is shown too.
    ''' Example: padding 5, stem 22, two options of 30 with spacers of 5, myPanel1 padding 0 and the
    ''' answer hidden gives 5 + 22 + 70 = 97.
    ''' </summary>
    Sub BSTiaoZhengHight()
        Dim sumHight As Integer = 0
        sumHight += Me.Padding.Top
        sumHight += Me.RichTextBox1.Height

        Dim tmpHight As Integer = 0
        If Me.BSARTF <> "" Then

            tmpHight += BsDanXuanRich1.Height
            tmpHight += myPanel6.Height
        End If
        If Me.BSBRTF <> "" Then

            tmpHight += BsDanXuanRich2.Height
            tmpHight += myPanel3.Height
        End If
        If Me.BSCRTF <> "" Then
            tmpHight += BsDanXuanRich3.Height
            tmpHight += myPanel4.Height
        End If
        If Me.BSDRTF <> "" Then
            tmpHight += BsDanXuanRich4.Height
            tmpHight += myPanel5.Height
        End If
        If Me.BSERTF <> "" Then
            tmpHight += BsDanXuanRich5.Height
            tmpHight += myPanel7.Height
        End If
        If Me.BSFRTF <> "" Then
            tmpHight += BsDanXuanRich6.Height
            tmpHight += myPanel8.Height
        End If
        If Me.BSGRTF <> "" Then
            tmpHight += BsDanXuanRich7.Height
            tmpHight += myPanel9.Height
        End If
        tmpHight += myPanel1.Padding.Top
        ' The option container is sized to just the visible options, so hidden options take no
        ' space.
        myPanel1.Height = tmpHight
        sumHight += tmpHight

        ' The analysis height is added only inside this branch, so showing the analysis while the
        ' answer is hidden leaves the height unchanged.
        If Me.BSIsShowDaAn = True Then
            sumHight += myPanel10.Height
            If Me.BSIsShowJieXi = True Then
                sumHight += RichTextBox2.Height
            End If
        End If


        Me.Height = sumHight
        Me.Invalidate()
    End Sub

    Private Sub BsLabel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub BsLabel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub
End Class
End Namespace
