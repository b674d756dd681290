' Shows the details of one selected motor in a form that builds three read-only grids in code and
' fills them with localized labels from the s_message table and with the motor's values,
' percentages and judgement strings. The constructor sets fonts, stores the instance in
' MotorDetail and calls FormCreate to build the grids. Initialize must come next, because it
' writes to grid cells by fixed index, and SetFrame must be called before BtnCommit can hand the
' motor to the main form. TGridMotorOpt paints its own cells and draws row 1, columns 1 to 4, as
' one strip; it finds the form through its parent chain and the MotorDetail property. Option
' Compare Text makes the = and <> string comparisons here case-insensitive, such as Phase = "DC",
' but String.Contains and IndexOf stay case-sensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports System.ComponentModel
Imports Utility
Imports Measure

Partial Public Class FormMotorDetail

    ''' <summary>
    ''' Backing field for MotorDetail; the TFormMotorDetail constructor stores the instance itself
    ''' here.
    ''' </summary>
    Private _FormMotorDetail As TFormMotorDetail
    Public DetailForm As TFormMotorDetail

    ''' <summary>
    ''' Closes the form without setting the main form's CommitMotor, so nothing is committed.
    ''' </summary>
    Private Sub BtnClose_Click(sender As System.Object, e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' TGridMotorOpt reads this property through its parent chain to reach the option cell array.
    ''' </summary>
    Public Property MotorDetail() As TFormMotorDetail
        Get
            Return _FormMotorDetail
        End Get
        Set(value As TFormMotorDetail)
            _FormMotorDetail = value
        End Set
    End Property

#Region "サイズ計算定数"
    ''' <summary>
    ''' Plain value struct of four Long edges; a fresh Dim gives all fields zero until they are
    ''' assigned.
    ''' </summary>
    Public Structure RECT
        Public Left As Long
        Public Top As Long
        Public Right As Long
        Public Bottom As Long
    End Structure
#End Region

#Region "TDrawGridHelper"
    Public Class TDrawGridHelper
        Public Sub New()
        End Sub

    End Class

#End Region


#Region "TFormMotorDetail"
    ''' <summary>
    ''' Form that shows one motor's selection result. It inherits the designer controls (charts,
    ''' panels, buttons, memo) from FormMotorDetail and adds the code-built grids, message loading,
    ''' value filling, the torque step chart and the commit and print actions.
    ''' </summary>
    Public Class TFormMotorDetail
        Inherits FormMotorDetail
        ''' <summary>
        ''' Assigned by Initialize only after message loading succeeds; commit and print pass this
        ''' object on.
        ''' </summary>
        Private FMotor As TMotor
        ''' <summary>
        ''' Set by SetFrame; BtnCommit_Click writes CommitMotor through it, so SetFrame must be
        ''' called before that button is used.
        ''' </summary>
        Private FTopFrame As FormMain
        ''' <summary>
        ''' Kept from Initialize so that SetTorqueGraph can get the measure manager and the print
        ''' menu can reuse the query.
        ''' </summary>
        Private FQuery As TADOQuery
        ''' <summary>
        ''' Kept only to pass on to the print menu.
        ''' </summary>
        Private FStoppingAccuracy As Double     '停止精度(mm)
        ''' <summary>
        ''' Text placed in option cell (4,0) for judgement 5 when the non-brushless branch runs.
        ''' </summary>
        Private FDontUseOption As String        '回生抵抗無し
        ''' <summary>
        ''' Loaded only when the motor is brushless; otherwise it stays Nothing.
        ''' </summary>
        Private FDontUseOptionNG As String      '回生抵抗無し（NG of Brushless）
        ''' <summary>
        ''' Used as the second argument of the stopping-accuracy format string.
        ''' </summary>
        Private FPositionRange As String        'センサギャップ

        Private FGridMotorBaseCells()() As String
        Private FGridMotorCalcCells()() As String
        ''' <summary>
        ''' ReDim (5, 2) in the constructor sizes this array to 6 by 3; the shown code never fills
        ''' it, so every entry stays Nothing.
        ''' </summary>
        Private FGridMotorOptCells(,) As String
        Public ReadOnly Property PositionRange() As String
            Get
                Return FPositionRange
            End Get
        End Property

        ''' <summary>
        ''' Returns the array reference itself, so a caller that writes into it changes the form's
        ''' array.
        ''' </summary>
        Public Function getGridMotorOptCells() As String(,)
            Return FGridMotorOptCells
        End Function

        ''' <summary>
        ''' Grid with two columns: labels in column 0 and motor specification values in column 1.
        ''' </summary>
        Private GridMotorBase As DataGridView   'モータ機種指定値
        ''' <summary>
        ''' Ten-column grid: labels in the even columns and values in columns 1, 3, 5, 7 and 9 for
        ''' rows 1 to 7.
        ''' </summary>
        Private GridMotorCalc As DataGridView   '計算値
        ''' <summary>
        ''' Judgement and option grid; it is reshaped to 2 columns by 3 rows in the DC case with
        ''' judgement 5 or 6.
        ''' </summary>
        Private GridMotorOpt As TGridMotorOpt   '機種選定値

        ''' <summary>
        ''' Compared both against FormMain.intProductType and against Motor.MotorShaftID in
        ''' Initialize.
        ''' </summary>
        Private Const BRUSHLESS As Integer = 2          'Brushless

        Private FMeasure As TMeasure                 'メジャー


#Region "生成"
        ''' <summary>
        ''' Order matters: MotorDetail must be set before any TGridMotorOpt paint runs, and
        ''' FormCreate must build the grids before Initialize writes to their cells.
        ''' </summary>
        Public Sub New() ' Constructor
            'Topフレームの大きいフォントと一致させる
            Me.Font = New System.Drawing.Font(Mselect3210.FormMain.Font.Name, 12.0F, System.Drawing.GraphicsUnit.Pixel)

            ' Sets the font of both charts through the shared language utility before any titles
            ' are assigned.
            Utility.TUserLanguage.SetChartFont(Me.ChartSpeed)
            Utility.TUserLanguage.SetChartFont(Me.ChartTorque)


            ' The option grid's paint handler reaches this value through Parent.Parent, so it must
            ' be set before the first paint.
            MotorDetail = Me

            ' Allocates indices 0 to 5 by 0 to 2.
            ReDim FGridMotorOptCells(5, 2)

            'ユーザフォームの生成(デザイン出来ない分)
            'ユーザフォームの生成（Parentの設定）
            FormCreate(Me)
        End Sub

        ''' <summary>
        ''' Places the form at the main form's top-left corner, using the FormMain default instance.
        ''' </summary>
        Private Sub TFormMotorDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            'メイン画面にあわせる
            Me.Location = New Point(FormMain.Location.X, FormMain.Location.Y)
        End Sub

        ''' <summary>
        ''' Builds the three grids in code with fixed row and column counts, and Initialize
        ''' addresses cells by those counts; the Sender argument is not read. At the end it replaces
        ''' the 12-pixel font set in the constructor with the user-language font in points.
        ''' </summary>
        Public Sub FormCreate(ByVal Sender As Object)
            'モータ機種指定値指定値
            GridMotorBase = New DataGridView
            GridMotorBase.Name = "GridMotorBase"                                                                'オブジェクト名
            GridMotorBase.Parent = PanelMotorBase                                                               '親
            GridMotorBase.ColumnCount = 2                                                                       '列数
            ' Sixteen rows: row 0 is the heading, and Initialize loads labels for rows 1 to 15 and
            ' writes values into rows 1 to 14.
            GridMotorBase.RowCount = 16                                                                         '行数
            If FormMain.intProductType = BRUSHLESS Then
                GridMotorBase.RowCount = 16                                                                     '行数
            End If
            ' Custom painting draws gradient label cells; the same handler also serves
            ' GridMotorCalc.
            AddHandler GridMotorBase.CellPainting, AddressOf GridMotorBaseDrawCell                              '描画
            GridMotorBase.Parent = PanelMotorBase                                                               '親
            GridMotorBase.Dock = DockStyle.Fill                                                                 'ドッキング
            GridMotorBase.AutoSize = False                                                                      '自動サイズ
            GridMotorBase.RowHeadersVisible = False                                                             '選択列非表示
            GridMotorBase.ColumnHeadersVisible = False                                                          '選択行非表示
            GridMotorBase.AllowUserToResizeColumns = False                                                      'カラムサイズ変更許可
            GridMotorBase.AllowUserToResizeRows = False                                                         '行サイズ変更許可
            GridMotorBase.AllowUserToAddRows = False                                                            '行追加許可
            GridMotorBase.BackgroundColor = Color.White                                                         'その他の背景色
            GridMotorBase.ScrollBars = ScrollBars.None                                                          'スクロールバー
            GridMotorBase.ReadOnly = True                                                                       '変更不可
            GridMotorBase.RowTemplate.Height = 21                                                               '行の高さ

            GridMotorBase.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter     'セル内の文字位置（中央）
            ' With a transparent selection colour and a black selection text colour, a clicked
            ' cell looks the same as an unselected one.
            GridMotorBase.DefaultCellStyle.SelectionBackColor = Color.Transparent                               '選択時の背景　なし
            GridMotorBase.DefaultCellStyle.SelectionForeColor = Color.Black                                     '選択時の文字　黒

            ' Fill mode stretches the columns to the panel width.
            GridMotorBase.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill                            '自動列幅調整(フォームサイズ変更あり）

            '計算値
            GridMotorCalc = New DataGridView
            GridMotorCalc.Name = "GridMotorCalc"                                                                'オブジェクト名
            GridMotorCalc.Parent = PanelMotorCalc                                                               '親
            ' Ten columns and eight rows give five label/value column pairs, with row 0 as the
            ' heading row.
            GridMotorCalc.ColumnCount = 10                                                                      '列数
            GridMotorCalc.AllowUserToAddRows = False                                                            '行追加許可
            GridMotorCalc.RowCount = 8                                                                          '行数
            ' Shares GridMotorBaseDrawCell, so column 0 and row 0 of this grid get the same
            ' gradient look.
            AddHandler GridMotorCalc.CellPainting, AddressOf GridMotorBaseDrawCell                              '描画

            GridMotorCalc.Width = PanelMotorCalc.Width                                                          '幅
            GridMotorCalc.Height = PanelMotorCalc.Height                                                        '高さ
            GridMotorCalc.RowHeadersVisible = False                                                             '選択列非表示
            GridMotorCalc.ColumnHeadersVisible = False                                                          '選択行非表示
            GridMotorCalc.AllowUserToResizeColumns = True                                                       'カラムサイズ変更許可
            GridMotorCalc.AllowUserToResizeRows = False                                                         '行サイズ変更許可
            GridMotorCalc.BackgroundColor = Color.White                                                         'その他の背景色
            GridMotorCalc.ScrollBars = ScrollBars.None                                                          'スクロールバー
            GridMotorCalc.ReadOnly = True                                                                       '変更不可
            GridMotorCalc.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter     'セル内の文字位置（中央）
            GridMotorCalc.DefaultCellStyle.SelectionBackColor = Color.Transparent                               '選択時の背景　なし
            GridMotorCalc.DefaultCellStyle.SelectionForeColor = Color.Black                                     '選択時の文字　黒

            GridMotorCalc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter                'セル内の文字位置（中央）
            GridMotorCalc.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft       '最初の列は左寄せ

            GridMotorCalc.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill                            '自動列幅調整(フォームサイズ変更あり）

            ' Auto row height together with wrapping in row 2 lets the brushless two-line speed
            ' values (minimum vbNewLine maximum) show both lines.
            GridMotorCalc.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells                             '行間：自動行高調整
            GridMotorCalc.Rows(2).DefaultCellStyle.WrapMode = DataGridViewTriState.True                        '行間：改行可

            'モータ機種選定値
            GridMotorOpt = New TGridMotorOpt
            GridMotorOpt.Name = "GridMotorOpt"                                                                  'オブジェクト名
            GridMotorOpt.Parent = PanelMotorOpt                                                                 '親
            GridMotorOpt.ColumnCount = 5                                                                        '列数
            GridMotorOpt.AllowUserToAddRows = False                                                             '行追加許可
            ' Two rows: row 0 holds the judgement and resistor options, and row 1 holds the
            ' stopping-accuracy text drawn as one strip.
            GridMotorOpt.RowCount = 2                                                                           '行数

            GridMotorOpt.Width = PanelMotorCalc.Width                                                           '幅
            GridMotorOpt.RowHeadersVisible = False                                                              '選択列非表示
            GridMotorOpt.ColumnHeadersVisible = False                                                           '選択行非表示
            GridMotorOpt.AllowUserToResizeColumns = False                                                       'カラムサイズ変更許可
            GridMotorOpt.AllowUserToResizeRows = False                                                          '行サイズ変更許可
            GridMotorOpt.BackgroundColor = Color.White                                                          'その他の背景色
            GridMotorOpt.ScrollBars = ScrollBars.None                                                           'スクロールバー
            GridMotorOpt.ReadOnly = True                                                                        '変更不可
            GridMotorOpt.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter      'セル内の文字位置（中央）
            GridMotorOpt.DefaultCellStyle.SelectionBackColor = Color.Transparent                                '選択時の背景　なし
            GridMotorOpt.DefaultCellStyle.SelectionForeColor = Color.Black                                      '選択時の文字　黒

            'ユーザー言語の設定
            Dim Font As String = TUserLanguage.FontName
            ' Overrides the constructor's 12-pixel font with the user-language font name, size and
            ' charset in points.
            Me.Font = New System.Drawing.Font(Font, TUserLanguage.FontSize, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, TUserLanguage.FontCharset)
            GridMotorCalc.Font = New System.Drawing.Font(Font, TUserLanguage.FontSize, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, TUserLanguage.FontCharset)
            GridMotorOpt.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill                             '自動列幅調整(フォームサイズ変更あり）
            MemoComment.Font = New System.Drawing.Font(Font, TUserLanguage.FontSize, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, TUserLanguage.FontCharset)
        End Sub
#End Region

        ''' <summary>
        ''' Loads every s_message row of class form_motor_detail into a dictionary, labels the form,
        ''' charts and grids, and then writes the motor's values into fixed cells. Each key read
        ''' with the dictionary indexer must exist, or KeyNotFoundException is raised after the
        ''' Finally block clears the dictionary. Shaft and GearType appear in the base grid, with an
        ''' empty GearType shown as "-". For non-brushless product types, the shown shaft and gear
        ''' type are written back onto Motor.
        ''' </summary>
        Public Sub Initialize(Query As TADOQuery, Motor As TMotor, ByVal StoppingAccuracy As Double _
                              , ByVal Shaft As String, ByVal GearType As String, ByVal PositionRange As String)
            Dim Col As Integer
            Dim Row As Integer
            Dim Index As String
            Dim ValueList As List(Of Object)
            Dim AccuracyText As String
            Dim Value As String
            Dim Format As String
            Dim MessageContainer As New Dictionary(Of String, String)

            ' Stored first because SetTorqueGraph, called later in this method, gets the measure
            ' manager from FQuery.
            FQuery = Query
            FPositionRange = PositionRange
            Try
                Query.DatasetClear()
                Query.SQLClear()
                ' The OleDb ? placeholder is positional, so the parameter added below binds by
                ' order and not by its @ name.
                Query.SQL = "select msg_value,msg_control from s_message where msg_class=? order by msg_cd"
                Query.SetAdapter()
                Query.SetParam.SelectCommand.Parameters.Add("@msg_class", OleDb.OleDbType.VarChar).Value = "form_motor_detail"
                Query.Open()

                ' Maps msg_control to msg_value. Rows with a null value are skipped, so their keys
                ' are absent. A repeated msg_control keeps the row with the highest msg_cd,
                ' because the query orders by msg_cd and later rows overwrite earlier ones.
                For Row = 0 To Query.DataTable.Rows.Count - 1
                    If (IsDBNull(Query.DataTable.Rows(Row).Item("msg_value"))) = False Then
                        MessageContainer(CType(Query.DataTable.Rows(Row).Item("msg_control"), String)) = CType(Query.DataTable.Rows(Row).Item("msg_value"), String)
                    End If
                Next
                Query.DatasetClear()

                ' From here on, the indexer throws for any key that is absent, including keys
                ' whose msg_value was null.
                Me.Text = MessageContainer("FormTitle")
                Me.BtnPrint.Text = MessageContainer("BtnPrint")
                Me.BtnCommit.Text = MessageContainer("BtnCommit")
                Me.BtnClose.Text = MessageContainer("BtnClose")

                Me.ChartSpeed.Titles(0).Text = MessageContainer("ChartSpeed.Title")
                Me.ChartTorque.Titles(0).Text = MessageContainer("ChartTorque.Title")
                Me.ChartTorque.ChartAreas(0).AxisY.Title = MessageContainer("ChartTorque.LeftAxis")
                Value = TFormater.Output.Format(TorqueValue.GetUseSigmoidalCurve.Modulus)
                ' The label is built from the message prefix, the motor caption, the value caption
                ' and the formatted modulus; it is hidden later for the brushless product type.
                Me.StaticTextSigmoidalCurve.Text = MessageContainer("LabelSigmoidalCurve") & TorqueValue.GetUseSigmoidalCurve.MotorCaption & MessageContainer("LabelSigmoidalCurveValue") & Value

                Me.LabelMotorSpecific.Text = MessageContainer("LabelMotorSpecific")
                Me.LabelMotorCalc.Text = MessageContainer("LabelMotorCalc")
                Me.LabelAttention.Text = MessageContainer("LabelAttention")

                Me.LabelDrivePattern.Text = MessageContainer("LabelDrivePattern")
                Me.MemoComment.Text = MessageContainer("MemoComment")

                FDontUseOption = MessageContainer("GridMotorOpt[1,4](5)")

                ' The memo text is chosen in this order: the default text, then the brushless
                ' text, then the DC text, so a DC motor that is also brushless shows the DC text.
                If Motor.IsBrushless = True Then
                    Me.MemoComment.Text = MessageContainer("MemoCommentBrushless")
                    FDontUseOptionNG = MessageContainer("GridMotorOpt[1,4](5)_Brushless") '回生抵抗NG用ページ
                End If

                If Motor.Phase = "DC" Then
                    Me.MemoComment.Text = MessageContainer("MemoCommentDC")
                End If

                ' Starts at row 1; row 0 of column 1 gets its heading in the loop below. For row 3
                ' the key is "GridMotorBase[0,3]".
                For Row = 1 To GridMotorBase.RowCount - 1
                    Index = "GridMotorBase[0,%d]".Replace("%d", CType(Row, String))
                    Me.GridMotorBase.Item(0, Row).Value = MessageContainer(Index)
                Next

                'Msl-n10l_force_impact
                If Motor.SeriesValue.Contains("JN2") Or Motor.SeriesValue.Contains("JL10") Then
                    GridMotorBase.Item(0, 13).Value = MessageContainer("GridMotorBase[0,13]JN2_JL10")
                End If

                For Row = 0 To 0
                    Index = "GridMotorBase[1,%d]".Replace("%d", CType(Row, String))
                    GridMotorBase.Item(1, Row).Value = MessageContainer(Index)
                Next

                ' CInt needs numeric text; a non-numeric width value raises InvalidCastException.
                For Col = 0 To GridMotorBase.ColumnCount - 1
                    Index = "GridMotorBaseColWidth[%d]".Replace("%d", CType(Col, String))
                    GridMotorBase.Columns(Col).Width = CInt(MessageContainer(Index))
                Next

                'Bug1609対応　Inertz/TL表示にサポートしているモータのみInertz/TLを表示する
                'ScaleDCE250HE-MorHE-R以外のClutchの場合
                For Row = 0 To GridMotorCalc.RowCount - 1
                    For Col = 0 To GridMotorCalc.ColumnCount - 1
                        ' Column comes first in the key, so column 3 of row 2 reads
                        ' "GridMotorCalc[3,2]".
                        Index = String.Format("GridMotorCalc[{0},{1}]", Col, Row) 'Col:X, Row:Y

                        ' For functions containing GV, KV or GP, a "_brushless" variant is used
                        ' when one exists. A "_brushless2" variant replaces the whole text when GV
                        ' or KV is present and MotorShaftID is 2. Other cells use the plain key,
                        ' or "" when it is absent, so missing calc keys never throw here. Because
                        ' the cells start as Nothing, the String.Format concatenation simply sets
                        ' the text.
                        If (Motor.FunctionValue.IndexOf("GV") <> -1 Or Motor.FunctionValue.IndexOf("KV") <> -1 Or Motor.FunctionValue.IndexOf("GP") <> -1) _
                                AndAlso MessageContainer.ContainsKey(Index & "_brushless") Then
                            GridMotorCalc.Item(Col, Row).Value = String.Format("{0}{1}", GridMotorCalc.Item(Col, Row).Value, MessageContainer(Index & "_brushless"))
                            If (Motor.FunctionValue.IndexOf("GV") <> -1 Or Motor.FunctionValue.IndexOf("KV") <> -1) _
                                    AndAlso MessageContainer.ContainsKey(Index & "_brushless2") Then
                                If Motor.MotorShaftID = BRUSHLESS Then 'Single-Shaft
                                    GridMotorCalc.Item(Col, Row).Value = MessageContainer(Index & "_brushless2")
                                End If
                            End If
                        ElseIf MessageContainer.ContainsKey(Index) Then
                            GridMotorCalc.Item(Col, Row).Value = String.Format("{0}{1}", GridMotorCalc.Item(Col, Row).Value, MessageContainer(Index))
                        Else
                            GridMotorCalc.Item(Col, Row).Value = String.Format("{0}{1}", GridMotorCalc.Item(Col, Row).Value, "")
                        End If

                    Next
                Next


                ' All ten column-width keys must exist.
                For Col = 0 To GridMotorCalc.ColumnCount - 1
                    Index = "GridMotorCalcColWidth[%d]".Replace("%d", CType(Col, String))
                    Me.GridMotorCalc.Columns(Col).Width = CInt(MessageContainer(Index))
                Next

                For Row = 0 To GridMotorOpt.RowCount - 1
                    Index = "GridMotorOpt[0,%d]".Replace("%d", CType(Row, String))
                    Me.GridMotorOpt.Item(0, Row).Value = MessageContainer(Index)
                Next

                ' Missing header keys leave the header cell empty instead of throwing.
                For Col = 1 To GridMotorOpt.ColumnCount - 1
                    Index = "GridMotorOpt[%d,0]".Replace("%d", CType(Col, String))
                    If MessageContainer.ContainsKey(Index) Then
                        GridMotorOpt.Item(Col, 0).Value = MessageContainer(Index)
                    Else
                        GridMotorOpt.Item(Col, 0).Value = ""
                    End If
                Next

                ' DC motors with judgement 5 or 6 use a 2-by-3 layout. Widths are set before
                ' ColumnCount drops to 2, which keeps columns 0 and 1. Texts come from the
                ' GridMotorOptA6VDC keys.
                If Motor.Phase = "DC" And (Motor.AdjudicationResult = 5 _
                       Or Motor.AdjudicationResult = 6) Then

                    GridMotorOpt.Columns(0).Width = 100
                    GridMotorOpt.Columns(1).Width = 500
                    GridMotorOpt.ColumnCount = 2
                    GridMotorOpt.RowCount = 3
                    GridMotorOpt.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                    GridMotorOpt.DefaultCellStyle.WrapMode = DataGridViewTriState.True

                    For Row = 0 To GridMotorOpt.RowCount - 1
                        GridMotorOpt.Item(0, Row).Value = MessageContainer("GridMotorOptA6VDC[0,%d]".Replace("%d", CType(Row, String)))
                        ' Replaces the {[%]maxPm[%]} placeholder with the formatted momentary
                        ' discharge maximum, and the next line replaces {[%]maxP[%]} with the
                        ' allowable discharge maximum.
                        GridMotorOpt.Item(1, Row).Value = Replace(MessageContainer("GridMotorOptA6VDC[1,%d]".Replace("%d", CType(Row, String))), "{[%]maxPm[%]}", TFormater.Output.Format(Motor.MomentaryDischargeMax))
                        GridMotorOpt.Item(1, Row).Value = Replace(GridMotorOpt.Item(1, Row).Value, "{[%]maxP[%]}", TFormater.Output.Format(Motor.AllowableDischargeMax))
                    Next
                Else
                    ' In the normal 5-column layout, every GridMotorOptColWidth key from 0 to 4
                    ' must exist.
                    For Col = 0 To GridMotorOpt.ColumnCount - 1
                        Index = "GridMotorOptColWidth[%d]".Replace("%d", CType(Col, String))
                        Me.GridMotorOpt.Columns(Col).Width = CInt(MessageContainer(Index))
                    Next
                End If
            Finally
                ' Runs whether or not message loading succeeds; an exception still reaches the
                ' caller after the clear, and FMotor stays unassigned.
                MessageContainer.Clear()
            End Try

            FMotor = Motor

            'Drive Pattern チャートのSpeed グラフを作成
            UnitChartDraw.DrawSpeedGrid(ChartSpeed)

            'モータデータを画面にセット
            ValueList = FMotor.TorqueList.List
            ' The graph is built before ValueList.Clear empties the list obtained from
            ' TorqueList.List; reversing the two would leave the chart with only its origin point.
            SetTorqueGraph(ValueList)
            ValueList.Clear()

            ' Values written below replace any label text that the message loops put into the same
            ' cells.
            GridMotorBase.Item(1, 1).Value = FMotor.Model

            'ブラシレス
            If FormMain.intProductType = BRUSHLESS Then
                ' Brushless product layout: gear head in row 2, amplifier in row 3 (Amplifier2
                ' when the motor comes with a cable), output in row 4 and so on down to gear type
                ' in row 14; shaft goes in row 13.
                GridMotorBase.Item(1, 2).Value = FMotor.GearHead
                GridMotorBase.Item(1, 3).Value = FMotor.Amplifier1
                'ドライバにケーブルを含む場合の新しいドライバパーツをGetできるようにTFormCommitPrintMenu.vｂにて追加
                If Motor.IsWithCable Then
                    GridMotorBase.Item(1, 3).Value = FMotor.Amplifier2
                End If
                GridMotorBase.Item(1, 4).Value = FMotor.Output
                GridMotorBase.Item(1, 5).Value = FMotor.Phase
                GridMotorBase.Item(1, 6).Value = FMotor.Supply
                GridMotorBase.Item(1, 7).Value = FMotor.Encoder
                GridMotorBase.Item(1, 8).Value = FMotor.Brake
                GridMotorBase.Item(1, 9).Value = FMotor.Gear
                ' An empty or "-" reducing ratio is shown as "-".
                If FMotor.ReducingRatio = "" Or FMotor.ReducingRatio = "-" Then
                    GridMotorBase.Item(1, 10).Value = "-"
                Else
                    GridMotorBase.Item(1, 10).Value = FMotor.ReducingRatio
                End If
                GridMotorBase.Item(1, 11).Value = FMotor.Backlash
                GridMotorBase.Item(1, 12).Value = FMotor.OilSeal
                GridMotorBase.Item(1, 13).Value = Shaft
                If GearType = "" Then
                    GridMotorBase.Item(1, 14).Value = "-"
                Else
                    GridMotorBase.Item(1, 14).Value = GearType
                End If

                'Brushlessのみの修正
                Me.StaticTextSigmoidalCurve.Visible = False
            Else
                ' Non-brushless layout, one row higher than the brushless one: amplifier in row 2,
                ' output in row 3, shaft in row 12, interface in row 13 and gear type in row 14.
                GridMotorBase.Item(1, 2).Value = FMotor.GearHead
                GridMotorBase.Item(1, 2).Value = FMotor.Amplifier1
                GridMotorBase.Item(1, 3).Value = FMotor.Output
                GridMotorBase.Item(1, 4).Value = FMotor.Phase
                GridMotorBase.Item(1, 5).Value = FMotor.Supply
                GridMotorBase.Item(1, 6).Value = FMotor.Encoder
                GridMotorBase.Item(1, 7).Value = FMotor.Brake
                GridMotorBase.Item(1, 8).Value = FMotor.Gear
                If FMotor.ReducingRatio = "" Or FMotor.ReducingRatio = "-" Then
                    GridMotorBase.Item(1, 9).Value = "-"
                Else
                    GridMotorBase.Item(1, 9).Value = FMotor.ReducingRatio
                End If
                GridMotorBase.Item(1, 10).Value = FMotor.Backlash
                GridMotorBase.Item(1, 11).Value = FMotor.OilSeal
                GridMotorBase.Item(1, 12).Value = Shaft
                ' Copies the displayed shaft text back onto the motor object.
                Motor.MotorShaft = CType(GridMotorBase.Item(1, 12).Value, String)
                GridMotorBase.Item(1, 13).Value = FMotor.InterfaceValue
                If GearType = "" Then
                    GridMotorBase.Item(1, 14).Value = "-"
                Else
                    GridMotorBase.Item(1, 14).Value = GearType
                End If
                ' Writes back the displayed value, so an empty gear type is stored on the motor as
                ' "-".
                Motor.GearType = CType(GridMotorBase.Item(1, 14).Value, String)
            End If

            ' Row 1 shows rotor inertia. For GV, KV or GP functions it shows AllowableMomentMotor
            ' instead, or "-" when that value is zero.
            GridMotorCalc.Item(1, 1).Value = TFormater.Output.Format(FMotor.RotorInertia)

            If (Motor.FunctionValue.IndexOf("GV") <> -1) Or (Motor.FunctionValue.IndexOf("KV") <> -1) Or (Motor.FunctionValue.IndexOf("GP") <> -1) Then
                'Update Rotor inertia for clutch
                GridMotorCalc.Item(1, 1).Value = TFormater.Output.Format(FMotor.AllowableMomentMotor)
                If FMotor.AllowableMomentMotor = 0 Then
                    GridMotorCalc.Item(1, 1).Value = "-"
                End If
            End If

            ' Brushless motors show minimum and rated speed on two lines; row 2 wraps, so both
            ' stay visible.
            GridMotorCalc.Item(1, 2).Value = TFormater.Output.Format(FMotor.RatedSpeed)
            If Motor.IsBrushless = True Then
                GridMotorCalc.Item(1, 2).Value = _
                        TFormater.Output.Format(FMotor.MinSpeed) & vbNewLine & TFormater.Output.Format(FMotor.RatedSpeed)
            End If

            GridMotorCalc.Item(1, 3).Value = TFormater.Output.Format(FMotor.RatedTorque)
            ' For brushless motors with GearShaftID 1 or MotorShaftID 2, rows 3 and 4 show the
            ' permissible shaft torque instead of the rated torque.
            If Motor.IsBrushless AndAlso (Motor.GearShaftID = 1 Or Motor.MotorShaftID = 2) Then 'Dual-Shft or Single Shaft 確認
                GridMotorCalc.Item(1, 3).Value = TFormater.Output.Format(FMotor.PermissibleShaftTorque)
            End If

            GridMotorCalc.Item(1, 4).Value = TFormater.Output.Format(FMotor.RatedTorque)
            If Motor.IsBrushless AndAlso (Motor.GearShaftID = 1 Or Motor.MotorShaftID = 2) Then 'Dual-Shft or Single Shaft 確認
                GridMotorCalc.Item(1, 4).Value = TFormater.Output.Format(FMotor.PermissibleShaftTorque)
            End If

            GridMotorCalc.Item(1, 5).Value = TFormater.Output.Format(FMotor.MaxTorque)

            'ケータイスケールは600台がrated torque・700台がStall Torque
            GridMotorCalc.Item(1, 6).Value = TFormater.Output.Format(FMotor.RatedTorque)
            ' A positive stall torque replaces the rated torque in row 6. For brushless motors the
            ' row is overwritten again from the Brushless "t1" entry (MotorShaftID 2) or the "t13"
            ' entry, and CDbl throws if that entry is not numeric.
            If FMotor.StallTorque > 0 Then
                GridMotorCalc.Item(1, 6).Value = TFormater.Output.Format(FMotor.StallTorque)
            End If
            'Single Shaft
            If Motor.IsBrushless Then
                If Motor.MotorShaftID = 2 Then     'Single Shaft
                    GridMotorCalc.Item(1, 6).Value = TFormater.Output.Format(CDbl(Motor.Brushless("t1")))
                Else    'Dual-Shft
                    GridMotorCalc.Item(1, 6).Value = TFormater.Output.Format(CDbl(Motor.Brushless("t13")))
                End If
            End If

            GridMotorCalc.Item(1, 7).Value = TFormater.Output.Format(FMotor.AllowableDischarge)

            ' Column 3 holds warning limits; a zero warning inertia leaves the cell with whatever
            ' text the message loop put there.
            If FMotor.WarningInertia <> 0 Then
                GridMotorCalc.Item(3, 1).Value = TFormater.Output.Format(FMotor.WarningInertia)
            End If
            GridMotorCalc.Item(3, 2).Value = TFormater.Output.Format(FMotor.RatedSpeed)
            If Motor.IsBrushless = True Then
                ' Unlike column 1, these two speeds are joined without TFormater formatting.
                GridMotorCalc.Item(3, 2).Value = FMotor.MinSpeed & vbNewLine & FMotor.RatedSpeed
            End If

            ' Warning fractions are scaled to percent, so 0.8 is shown as 80. Rows 4 and 6 both
            ' use WarningTorqueLow.
            GridMotorCalc.Item(3, 3).Value = TFormater.Output.Format(FMotor.WarningTorqueDef * 100)
            GridMotorCalc.Item(3, 4).Value = TFormater.Output.Format(FMotor.WarningTorqueLow * 100)
            GridMotorCalc.Item(3, 5).Value = TFormater.Output.Format(FMotor.WarningTorqueHigh * 100)
            GridMotorCalc.Item(3, 6).Value = TFormater.Output.Format(FMotor.WarningTorqueLow * 100)
            GridMotorCalc.Item(3, 7).Value = TFormater.Output.Format(FMotor.WarningAllowableDischargeDetail * 100)

            ' Column 5 holds the values calculated for the drive pattern.
            GridMotorCalc.Item(5, 1).Value = TFormater.Output.Format(FMotor.JL)
            GridMotorCalc.Item(5, 2).Value = TFormater.Output.Format(FMotor.MaxSpeedMax)
            If Motor.IsBrushless = True Then
                GridMotorCalc.Item(5, 2).Value = TFormater.Output.Format(FMotor.MinSpeedMin) & vbNewLine & TFormater.Output.Format(FMotor.MaxSpeedMax)
            End If
            GridMotorCalc.Item(5, 3).Value = TFormater.Output.Format(FMotor.EffectiveTorque)
            GridMotorCalc.Item(5, 4).Value = TFormater.Output.Format(FMotor.RunningTorqueMax)
            GridMotorCalc.Item(5, 5).Value = TFormater.Output.Format(FMotor.NecessityMaxTorque)
            GridMotorCalc.Item(5, 6).Value = TFormater.Output.Format(FMotor.EpigeneTorqueMax)
            GridMotorCalc.Item(5, 7).Value = TFormater.Output.Format(FMotor.AllowableDischargeMax)

            ' The condition reduces to this: any KV function, or a GV function with MotorShaftID
            ' 2, shows "-" and also sets the motor's InertiaRatio to 0.
            GridMotorCalc.Item(7, 1).Value = TFormater.Output.Format(FMotor.InertiaRatio)
            'Hide Inertia Ratio for only clutch
            'Bug1609対応　Inertz/TL表示にサポートしているモータのみInertz/TLを表示する
            If ((Motor.FunctionValue.IndexOf("GV") <> -1) Or (Motor.FunctionValue.IndexOf("KV") <> -1)) _
                    AndAlso (Motor.MotorShaftID = 2 Or (Motor.FunctionValue.IndexOf("KV") <> -1)) Then
                GridMotorCalc.Item(7, 1).Value = "-"
                FMotor.InertiaRatio = 0
            End If
            ' Percent of the rated speed; for example, 2700 / 3000 × 100 gives 90. This is Double
            ' division, so a zero RatedSpeed yields Infinity or NaN rather than an exception.
            GridMotorCalc.Item(7, 2).Value = TFormater.Output.Format(FMotor.MaxSpeedMax / FMotor.RatedSpeed * 100)
            If (Motor.IsBrushless) = True Then
                GridMotorCalc.Item(7, 2).Value = TFormater.Output.Format(FMotor.MinSpeedMin / FMotor.MinSpeed * 100) & vbNewLine & TFormater.Output.Format(FMotor.MaxSpeedMax / FMotor.RatedSpeed * 100)
            End If

            GridMotorCalc.Item(7, 3).Value = TFormater.Output.Format(FMotor.EffectiveTorquePercent)
            GridMotorCalc.Item(7, 4).Value = TFormater.Output.Format(FMotor.RunningTorqueMaxPercent)
            GridMotorCalc.Item(7, 5).Value = TFormater.Output.Format(FMotor.MaxTorquePercent)

            GridMotorCalc.Item(7, 6).Value = TFormater.Output.Format(FMotor.EpigeneTorqueMaxPercent)
            ' A "-" load rate leaves the cell as it is; any other value is parsed and reformatted.
            If FMotor.RegenerationResistanceLoadRate <> "-" Then
                GridMotorCalc.Item(7, 7).Value = TFormater.Output.Format(TFormater.Output.StrToFloat(FMotor.RegenerationResistanceLoadRate))
            End If

            ' Column 9 holds the judgement strings for each row.
            GridMotorCalc.Item(9, 1).Value = FMotor.InertiaAdjudicationStr
            GridMotorCalc.Item(9, 2).Value = FMotor.MaxSpeedAdjudicationStr
            If Motor.IsBrushless = True Then
                GridMotorCalc.Item(9, 2).Value = FMotor.MinSpeedAdjudicationStr & vbNewLine & FMotor.MaxSpeedAdjudicationStr
            End If
            GridMotorCalc.Item(9, 3).Value = FMotor.EffectiveTorqueAdjudicationStr
            GridMotorCalc.Item(9, 4).Value = FMotor.RunningTorqueAdjudicationStr
            GridMotorCalc.Item(9, 5).Value = FMotor.MaxTorqueAdjudicationStr

            'Stand still Torque Is No Change
            GridMotorCalc.Item(9, 6).Value = FMotor.EpigeneTorqueAdjudicationStr

            'ジャッジの表になるよう
            If Motor.IsBrushless AndAlso FMotor.AllowableDischargeMax >= 8 Then
                ' Only brushless motors with AllowableDischargeMax of 8 or more get the
                ' regenerative NG result in row 7.
                GridMotorCalc.Item(9, 7).Value = FMotor.RegenerativeResistorNGResultStr
            End If

            ' In the reshaped DC layout, cell (1,0) keeps its message text; otherwise it shows the
            ' overall judgement.
            If (Motor.Phase = "DC" And (Motor.AdjudicationResult = 5 _
                       Or Motor.AdjudicationResult = 6)) = False Then
                GridMotorOpt.Item(1, 0).Value = FMotor.AdjudicationResultStr
            End If

            ' Judgement 3 blanks columns 2 to 4 and judgement 4 shows "-" in them. Judgements 5
            ' and 6 prefix values to the header texts for non-DC motors. Any other value leaves
            ' row 0 as the message loop filled it.
            Select Case FMotor.AdjudicationResult
                Case 3
                    GridMotorOpt.Item(2, 0).Value = ""
                    GridMotorOpt.Item(3, 0).Value = ""
                    GridMotorOpt.Item(4, 0).Value = ""

                Case 4
                    GridMotorOpt.Item(2, 0).Value = "-"
                    GridMotorOpt.Item(3, 0).Value = "-"
                    GridMotorOpt.Item(4, 0).Value = "-"

                Case 5
                    If Motor.Phase <> "DC" Then
                        ' Puts the resistor name in front of the header text already in the cell.
                        GridMotorOpt.Item(2, 0).Value = FMotor.ExternalResistor & GridMotorOpt.Item(2, 0).Value

                        'FMotor.AllowableDischargeMax～8までの場合は"10KJ"を表示します
                        If Motor.IsBrushless AndAlso FMotor.AllowableDischargeMax >= 8 Then
                            GridMotorOpt.Item(3, 0).Value = "10" & GridMotorOpt.Item(3, 0).Value
                            GridMotorOpt.Item(4, 0).Value = FDontUseOptionNG
                        Else
                            ' Capacity is three times the maximum discharge, rounded to one
                            ' decimal; for example, 1.27 × 3 = 3.81 is shown as 3.8.
                            GridMotorOpt.Item(3, 0).Value = System.Math.Round(FMotor.AllowableDischargeMax * 3, 1) & GridMotorOpt.Item(3, 0).Value
                            GridMotorOpt.Item(4, 0).Value = FDontUseOption
                        End If

                        'ブラシレスの場合、外付け回生抵抗の選定結果は表示しない
                        If Motor.IsBrushless Then
                            GridMotorOpt.Item(1, 0).Value = "-"
                            GridMotorOpt.Item(2, 0).Value = "-"
                            GridMotorOpt.Item(3, 0).Value = "-"
                            GridMotorOpt.Item(4, 0).Value = FDontUseOptionNG
                        End If

                    End If

                Case 6
                    If Motor.Phase <> "DC" Then
                        GridMotorOpt.Item(2, 0).Value = FMotor.ExternalResistor & GridMotorOpt.Item(2, 0).Value

                        If Motor.IsBrushless AndAlso FMotor.AllowableDischargeMax >= 8 Then
                            GridMotorOpt.Item(3, 0).Value = "10" & GridMotorOpt.Item(3, 0).Value
                        Else
                            ' Math.Round uses banker's rounding, so a capacity of 2.5 shows as 2
                            ' and 3.5 as 4.
                            GridMotorOpt.Item(3, 0).Value = System.Math.Round(FMotor.ExternalResistorCapacity) & GridMotorOpt.Item(3, 0).Value
                        End If
                        GridMotorOpt.Item(4, 0).Value = FMotor.PureExternalResistor
                    End If
            End Select

            ' Stored for the print menu.
            FStoppingAccuracy = StoppingAccuracy
            AccuracyText = TFormater.Output.Format(StoppingAccuracy)

            Format = CalcDischarge.TCalcCarryValue.Get_.GetStoppingAccuracyFormat(Query)
            ' Each Replace call with start 1 and count 1 changes only the first remaining "%s", so
            ' "%s (%s)" becomes "{0} ({1})" for String.Format.
            Format = Replace(Format, "%s", "{0}", 1, 1)
            Format = Replace(Format, "%s", "{1}", 1, 1)

            'ケータイのときは停止precisionは表示なし
            If (Motor.FunctionValue.IndexOf("GV") <> -1) Or (Motor.FunctionValue.IndexOf("KV") <> -1) Then
                ' GV and KV functions show "-". The reshaped DC layout puts the text in row 2,
                ' column 1, and all other motors put it in row 1, column 1.
                GridMotorOpt.Item(1, 1).Value = "-"
            ElseIf (Motor.Phase = "DC" And (Motor.AdjudicationResult = 5 _
                       Or Motor.AdjudicationResult = 6)) Then
                GridMotorOpt.Item(1, 2).Value = String.Format(Format, AccuracyText, FPositionRange)
            Else
                GridMotorOpt.Item(1, 1).Value = String.Format(Format, AccuracyText, FPositionRange)
            End If

            'MotorId>900000の時は、コミットボタンを非活性にする
            If Motor.ID > 900000 Then
                ' Motors with an ID above 900000 cannot be committed; SetFrame can also disable
                ' the button.
                Me.BtnCommit.Enabled = False
            End If
        End Sub


        Private Sub DrawGradition(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
            Dim HorizontalLast As String = ""
            Dim ForeBrush As Brush = New SolidBrush(e.CellStyle.ForeColor)
            Dim Format As New StringFormat
            Dim ColorPaint As Boolean = False           '背景の塗潰し(linear)
            Dim ColorFore As Boolean = False            '文字の塗潰し
            Dim GradColor1 As Color = Color.WhiteSmoke  'グラデーションカラー１
            Dim GradColor2 As Color = Color.LightGray   'グラデーションカラー２
            Dim LinearBrush As New Drawing2D.LinearGradientBrush(e.CellBounds, GradColor1, GradColor2, Drawing2D.LinearGradientMode.Vertical)
            Dim RectBrush As New SolidBrush(e.CellStyle.BackColor)
            Dim RectBrushSolid As Brush = RectBrush

            If GridMotorOpt.RowCount = 3 And GridMotorOpt.ColumnCount = 2 Then
            Else
                'グラデーション用
                If e.ColumnIndex = 0 Then
                    RectBrushSolid = LinearBrush
                ElseIf e.RowIndex = 0 AndAlso sender.Name <> "GridMotorOpt" Then
                    RectBrushSolid = LinearBrush
                End If
            End If
            e.Graphics.FillRectangle(RectBrushSolid, e.CellBounds)

            e.Graphics.DrawString(HorizontalLast, e.CellStyle.Font, ForeBrush, e.CellBounds, Format)

            Dim paintParts As DataGridViewPaintParts _
                    = e.PaintParts And Not DataGridViewPaintParts.Background And Not DataGridViewPaintParts.SelectionBackground

            e.Paint(e.ClipBounds, paintParts)
            e.Handled = True
        End Sub


        ''' <summary>
        ''' CType throws InvalidCastException unless TopFrame is a FormMain. The commit button is
        ''' disabled when a motor is already committed.
        ''' </summary>
        Public Sub SetFrame(ByVal TopFrame As System.Windows.Forms.Form)
            FTopFrame = CType(TopFrame, FormMain)
            If FTopFrame.CommitMotor IsNot Nothing Then
                Me.BtnCommit.Enabled = False
            End If
        End Sub

        '========================================
        'Name:SetTorqueGraph
        'Arg : TorqueList value list
        '========================================
        Private Sub SetTorqueGraph(ByVal TorqueList As List(Of Object))
            Dim Index As Integer
            Dim Time As Double = 0
            Dim T As Double = 0
            Dim TimeStart As Double = 0
            Dim Torque As TorqueValue.TTorqueValue
            Dim IntervalTorqueS As Double
            ' Builds a step chart: each segment adds a point at its start time and one at its end
            ' time with the same torque, so the line is flat within a segment and jumps between
            ' segments. Segments of 0.2 s at 5 and 0.3 s at -3 give (0,0), (0,5), (0.2,5),
            ' (0.2,-3), (0.5,-3), an X maximum of 0.5 and a Y range of ±5.5.
            Dim mm As Measure.TMeasureManager = Measure.TMeasureManager.GetInstance(FQuery)

            Me.ChartTorque.ChartAreas(0).AxisX.Title = UnitChartDraw.GetXTitle

            Me.ChartTorque.Series(0).Points.Clear()
            Me.ChartTorque.Series(0).Points.AddXY(0, 0)

            For Index = 0 To TorqueList.Count - 1
                Torque = CType(TorqueList(Index), TorqueValue.TTorqueValue)
                ' Times are converted to the chart's X unit through the measure manager and then
                ' accumulated.
                Time = Time + UnitChartDraw.ConvertXValue(Torque.Time, mm)
                IntervalTorqueS = Torque.IntervalTorqueS

                ' T tracks the largest absolute torque, so the Y axis is symmetric about zero.
                If T < Math.Abs(IntervalTorqueS) Then
                    T = Math.Abs(IntervalTorqueS)
                End If
                Me.ChartTorque.Series(0).Points.AddXY(TimeStart, IntervalTorqueS)
                Me.ChartTorque.Series(0).Points.AddXY(Time, IntervalTorqueS)
                TimeStart = Time
            Next

            Me.ChartTorque.ChartAreas(0).AxisX.Maximum = Time
            ' An empty list or all-zero torque gives a ±1 axis instead of a zero-height range.
            If T = 0 Then
                Me.ChartTorque.ChartAreas(0).AxisY.Maximum = 1
                Me.ChartTorque.ChartAreas(0).AxisY.Minimum = -1
            Else
                Me.ChartTorque.ChartAreas(0).AxisY.Maximum = T * 1.1
                Me.ChartTorque.ChartAreas(0).AxisY.Minimum = T * -1.1
            End If


        End Sub
#Region "グリッド表示"

        Public Function AddMarginRect(Rect As RECT) As RECT

            Dim Ret As RECT

            Return Ret
        End Function

        ''' <summary>
        ''' Paints cells of GridMotorBase and GridMotorCalc: cells in column 0 or row 0 get a
        ''' WhiteSmoke-to-LightGray vertical gradient, and other cells get their back colour. Normal
        ''' painting then runs without its background.
        ''' </summary>
        Public Sub GridMotorBaseDrawCell(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
            Dim ForeBrush As Brush = New SolidBrush(e.CellStyle.ForeColor)
            Dim GradColor1 As Color = Color.WhiteSmoke  'グラデーションカラー１
            Dim GradColor2 As Color = Color.LightGray   'グラデーションカラー２
            Dim LinearBrush As New Drawing2D.LinearGradientBrush(e.CellBounds, GradColor1, GradColor2, Drawing2D.LinearGradientMode.Vertical)
            Dim paintParts As DataGridViewPaintParts               '指定された要素を描画に含めるかを指定
            Dim Format As New StringFormat
            Dim RectBrush As New SolidBrush(e.CellStyle.BackColor)
            Dim RectBrushSolid As Brush = RectBrush

            '上端はグラデーション処理
            If e.RowIndex = 0 Then
                RectBrushSolid = LinearBrush
            End If

            '行ごとに描画して行く
            Select Case e.ColumnIndex
                Case 0
                    RectBrushSolid = LinearBrush

                Case Else
                    Format.Alignment = StringAlignment.Center

            End Select

            e.Graphics.FillRectangle(RectBrushSolid, e.CellBounds)

            ' Removing Background keeps the default painting from covering the filled rectangle,
            ' while borders and content are still drawn.
            paintParts = e.PaintParts And Not DataGridViewPaintParts.Background

            e.Paint(e.ClipBounds, paintParts)

            ' Handled stops the grid from doing its own full paint after this handler.
            e.Handled = True

            ForeBrush.Dispose()
            LinearBrush.Dispose()
            RectBrush.Dispose()
            Format.Dispose()

        End Sub

#End Region


        'コミットボタン
        Private Sub BtnCommit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCommit.Click
            'キャレットをビジー状態にする
            Cursor = Cursors.WaitCursor
            Try
                ' Hands the motor to the main form and closes. Only SystemException is caught and
                ' shown as a warning, and the wait cursor stays set.
                FTopFrame.CommitMotor = FMotor
                Me.Close()
                'catchを追加してExceptionの発生場所を知らせてもらう
            Catch ex As System.SystemException
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub
        'プリントボタン
        Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
            ' Opens the print menu as a modal dialog. Afterwards the edited header and memo are
            ' stored on FormMain, so the next print dialog opens with them. The memo goes through
            ' ChangeReturn on the way in, and the dialog is disposed in the With block.
            With New TFormCommitMotorPrintMenu(Me)
                .Init(FQuery, FMotor, FStoppingAccuracy, Me.ChartSpeed, Me.ChartTorque, FormMain.MotorPrintEditHeader, TUtility.ChangeReturn(FormMain.MotorPrintMemoComment))
                .StartPosition = FormStartPosition.CenterParent
                .ShowDialog()
                FormMain.MotorPrintEditHeader = .EditHeader.Text
                FormMain.MotorPrintMemoComment = .MemoComment.Text
                .Dispose()
            End With
        End Sub

    End Class

#End Region


#Region "TGridMotorOpt"
    ''' <summary>
    ''' DataGridView that paints all of its own cells. Column 0, and rows 0 and 1 of the 3-row
    ''' layout, get gradients (coral in that layout). In row 1 of the 5-column layout, painting cell
    ''' (4,1) draws cell (1,1)'s text as one strip from column 1 to the grid's right edge.
    ''' </summary>
    Public Class TGridMotorOpt
        Inherits DataGridView
        ''' <summary>
        ''' Set again on every paint from Parent.Parent, so the grid must sit in a panel whose
        ''' parent is a TFormMotorDetail; otherwise the cast fails.
        ''' </summary>
        Private FormMotorDetail As TFormMotorDetail

        ''' <summary>
        ''' Left edge of cell (1,1), saved while that cell paints and read when cell (4,1) paints;
        ''' this relies on column 1 painting before column 4 in the row.
        ''' </summary>
        Private keepLeft As Integer

        Public Sub New()
        End Sub

        Private Sub TGridMotorOpt_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles Me.CellPainting

            FormMotorDetail = CType(Me.Parent.Parent, TFormMotorDetail)

            Dim MotorDetail As TFormMotorDetail = FormMotorDetail.MotorDetail
            Dim CellStrings(,) As String = MotorDetail.getGridMotorOptCells
            Dim Col As Integer = e.ColumnIndex
            Dim Row As Integer = e.RowIndex
            Dim GradColor1 As Color = Color.WhiteSmoke       '非セレクト
            Dim GradColor2 As Color = Color.LightGray       '即
            Dim Format As New StringFormat
            Dim LinearBrush As System.Drawing.Drawing2D.LinearGradientBrush
            Dim RectBrush As New SolidBrush(e.CellStyle.BackColor)
            Dim ForeBrush As System.Drawing.Brush = New SolidBrush(e.CellStyle.BackColor)
            Dim RectBrushSolid As System.Drawing.Brush = RectBrush
            Dim CombineRect As RECT
            Dim myCellString As String

            Dim paintParts As DataGridViewPaintParts               '指定された要素を描画に含めるかを指定
            Format.LineAlignment = StringAlignment.Center
            Format.Alignment = StringAlignment.Center
            myCellString = ""

            CombineRect = GetCombineRect(Col, Row)

            ' In the 3-row layout, rows 0 and 1 use a WhiteSmoke-to-LightCoral gradient.
            If Me.RowCount = 3 And (Row = 0 Or Row = 1) Then
                GradColor2 = Color.LightCoral
            End If

            LinearBrush = New System.Drawing.Drawing2D.LinearGradientBrush(e.CellBounds, GradColor1, GradColor2, Drawing2D.LinearGradientMode.Vertical)

            '行ごとに描画して行く
            Select Case Col
                Case 0
                    RectBrushSolid = LinearBrush
                Case Else
                    RectBrushSolid = RectBrush

                    If Me.RowCount = 3 And (Row = 0 Or Row = 1) Then
                        RectBrushSolid = LinearBrush
                    End If

                    ' Centres text in every column other than 0 each time one of its cells paints.
                    Columns(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End Select

            Dim TRect As Rectangle = e.CellBounds

            ' Widens cell (4,1) to span from the saved left edge to the grid's right edge; for
            ' example, keepLeft 100 and width 600 give a strip 500 wide that covers columns 1 to
            ' 3. Height minus 1 keeps the bottom grid line.
            If Row = 1 And Col > 0 Then
                If Col = 1 Then
                    keepLeft = TRect.Left
                ElseIf Col = 4 Then
                    myCellString = Me.Item(1, 1).Value
                    TRect = New Rectangle(keepLeft, TRect.Top, Me.Width - keepLeft, TRect.Height - 1)
                End If
            End If

            ' Fills the cell bounds, or the widened strip for cell (4,1).
            e.Graphics.FillRectangle(RectBrushSolid, TRect)

            paintParts = e.PaintParts And Not DataGridViewPaintParts.Background And Not DataGridViewPaintParts.SelectionBackground

            'Linear Brushの割り付けの部分が壊れた為、修理する 
            e.Paint(TRect, paintParts)

            ' myCellString is empty except for cell (4,1), so only the strip gets centred black
            ' text on top.
            e.Graphics.DrawString(myCellString, e.CellStyle.Font, System.Drawing.Brushes.Black, TRect, Format)

            ' Handled keeps the grid's default painting from drawing over the strip.
            e.Handled = True

            ForeBrush.Dispose()
            LinearBrush.Dispose()
            RectBrush.Dispose()
            Format.Dispose()
        End Sub


        Private Function GetCombineRect(ByVal ACol As Integer, ByVal ARow As Integer) As RECT
            Dim Ret As RECT

            If Me.RowCount = 3 And Me.ColumnCount = 2 Then
            Else
                If ARow = 1 And ACol > 0 Then
                    ' use this only for GridMotorOpt[1-4,1] to display short messeage for the regeneration resistance carrying method, including external regeneration resistor
                    Ret.Top = Me.Item(1, 1).ContentBounds.Top
                    Ret.Left = Me.Item(1, 1).ContentBounds.Left
                    Ret.Right = Me.Item(4, 1).ContentBounds.Right
                    Ret.Bottom = Me.Item(4, 1).ContentBounds.Bottom
                Else
                    Ret.Top = Me.Item(ACol, ARow).ContentBounds.Top
                    Ret.Left = Me.Item(ACol, ARow).ContentBounds.Left
                    Ret.Right = Me.Item(ACol, ARow).ContentBounds.Right
                    Ret.Bottom = Me.Item(ACol, ARow).ContentBounds.Bottom

                End If
            End If

            Return Ret
        End Function

        ''' <summary>
        ''' Any key press repaints the strip cell so that it covers columns 1 to 3 again after a
        ''' selection change; the 2-column layout has no column 4, so it is skipped.
        ''' </summary>
        Private Sub TGridMotorOpt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            If Me.ColumnCount > 2 Then
                Me.InvalidateCell(4, 1)
            End If
        End Sub

        ''' <summary>
        ''' Same repaint on mouse down, for the same reason.
        ''' </summary>
        Private Sub TGridMotorOpt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
            If Me.ColumnCount > 2 Then
                Me.InvalidateCell(4, 1)
            End If
        End Sub

        ''' <summary>
        ''' Same repaint on mouse up, after the click has finished changing the selection.
        ''' </summary>
        Private Sub TGridMotorOpt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
            If Me.ColumnCount > 2 Then
                Me.InvalidateCell(4, 1)
            End If
        End Sub

    End Class

#End Region


End Class
' Get further info regarding Drawing Objects in Microsoft Visual Studio.net (specifically displaying pictures on Forms) 
' is available under Topic Name Windows Forms.
' Drawing Objects are in namespaces System.Drawing and system.Drawing.Drawing2D 
