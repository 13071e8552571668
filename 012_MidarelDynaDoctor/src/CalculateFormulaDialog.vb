' Builds a dialog that shows the outdoor unit spec sheet for the selected system next to the
' refrigerant charge formulas, then sizes the window to fit the sheet. Initialize runs a fixed
' sequence: the spec viewer fills the sheet, then the charge-amount lines and the [A] to [D] term
' labels are filled from the defaults entity's formula texts or from numbered messages. For
' systems whose dialog type uses the interlock coefficient, a last step overwrites those labels
' with the Table names. Defaults and the model come from per-instance caches, so every helper sees
' the same entities. Layout steps run after the text is set because they depend on label heights
' and visibility.
Imports System.Text

Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Sheets

Public NotInheritable Class CalculateFormulaDialog

#Region "Constants"

    'ウィンドウの許容できる最大の高さ
    Private Const MaxWindowHeight As Integer = 766

#End Region 'Constants

#Region "Fields"

    '室外スペック表示用セット
    Private _specViewer As OutdoorSpecViewer

    ''' <summary>
    ''' Table names are read only by SetChargeAmountAdditionalRefrigerant, and only when the dialog
    ''' type uses the interlock coefficient; Table1Name follows the pipe formulas on the [A] line.
    ''' </summary>
    Private _Table1Name As String
    Private _Table2Name As String
    Private _Table3Name As String
    ''' <summary>
    ''' An empty or Nothing Table4Name hides the [D] label and drops " + [D]" from the right-hand
    ''' side in the interlock layout.
    ''' </summary>
    Private _Table4Name As String
#End Region 'Fields

#Region "Properties"

    Public Property Table1Name() As String
        Get
            Return _Table1Name
        End Get
        Set(ByVal value As String)
            _Table1Name = value
        End Set
    End Property

    Public Property Table2Name() As String
        Get
            Return _Table2Name
        End Get
        Set(ByVal value As String)
            _Table2Name = value
        End Set
    End Property

    Public Property Table3Name() As String
        Get
            Return _Table3Name
        End Get
        Set(ByVal value As String)
            _Table3Name = value
        End Set
    End Property

    Public Property Table4Name() As String
        Get
            Return _Table4Name
        End Get
        Set(ByVal value As String)
            _Table4Name = value
        End Set
    End Property

#End Region 'Properties

#Region "Methods"

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' The viewer fills the spec sheet here, and its VisibleCoefficient and CoefficientTitle
        ' are read later by SetChangeAmountRightSide, so it must exist before the formula labels
        ' are built.
        _specViewer = New OutdoorSpecViewer(OutdoorSpecSheet, Parameter.SystemUnit, Parameter.UnitInfo)
        _specViewer.SetValue()

        '冷媒充填量 (冷媒追加設置量の計算式の左辺）
        SetChangeAmountLeftSide()
        '冷媒充填量 (冷媒追加設置量の計算式の右辺）
        SetChangeAmountRightSide()
        '冷媒充填量　全外気シャットダウン時　
        SetChargeAmountAllFreshAirLabel()
        '位置調整
        InitializeLayoutForChargeAmount()

        '冷媒追加設置量の計算式　[A]
        SetAdditionalChargeAmountAPart()
        '冷媒追加設置量の計算式　[B]
        SetAdditionalChargeAmountBPart()
        '冷媒追加設置量の計算式　[C]
        SetAdditionalChargeAmountCPart()
        '冷媒追加設置量の計算式　[D]
        SetAdditionalChargeAmountDPart()

        '冷媒充填量の計算式　
        SetChargeAmountAdditionalRefrigerant()
        '位置調整
        InitializeLayout()
    End Sub

    'ウィンドウの高さを調整するメソッド
    Private Sub InitializeLayout()
        ' Needed height is the first header row plus every data row, summed over MaxRows.
        Dim headerHeight As Integer = OutdoorSpecSheet.ColumnHeaders.GetRow(0).Height
        Dim rowHeight As Integer = Enumerable.Sum(Enumerable.Range(0, OutdoorSpecSheet.MaxRows),
            Function(i) OutdoorSpecSheet.Rows(i).Height)
        Dim toalHeight As Integer = headerHeight + rowHeight

        Dim sheetHeight As Integer = OutdoorSpecSheet.Height
        ' Worked example: sheet 300, rows need 400, window 700. Deficient is 100, but 800 exceeds
        ' 766, so it drops by 34 to 66. The sheet becomes 368 and the window 766, and because 368
        ' is still under 400 the sheet switches to vertical scrolling.
        If sheetHeight < toalHeight Then
            '不足分の幅を計算
            Dim deficient As Integer = toalHeight - sheetHeight
            'ウィンドウの高さを調整
            If Me.Height + deficient > MaxWindowHeight Then
                '調整後、ウィンドウの高さが最大の高さを越える場合、越えない範囲まででウィンドウの高さを調整
                deficient -= Me.Height + deficient - MaxWindowHeight
            End If

            'シートの高さを調整 ウィンドウの高さ調整前にシートを大きくしないとサイズが反映されない。
            OutdoorSpecSheet.Height += deficient + 2

            Me.Height += deficient
            '高さ調整の結果、シートの高さが不足している場合は表示を縦スクロールバーに変更する
            If OutdoorSpecSheet.Height < toalHeight Then
                OutdoorSpecSheet.ScrollBars = ScrollBars.Vertical
            End If

            ' Re-centres on the owner only when the window actually grew.
            SetOwnerCenterPosition()
        End If
    End Sub

    '位置調整
    Private Sub InitializeLayoutForChargeAmount()
        ' Visibility was set by SetChargeAmountAllFreshAirLabel earlier in Initialize. The panels
        ' are restacked only when the all-fresh-air line is shown, so the additional-charge panel
        ' sits directly under it.
        If ChargeAmountAllFreshAirFlowLayoutPanel.Visible Then
            'ChargeAmountFlowLayoutPanelの高さをラベルの高さに合わせる
            ChargeAmountFlowLayoutPanel.Height = Math.Max(ChargeAmountRightSideLabel.Height, ChargeAmountLeftSideLabel.Height)
            'ChargeAmountAllFreshAirFlowLayoutPanelの位置を調整
            ChargeAmountAllFreshAirFlowLayoutPanel.Top = ChargeAmountFlowLayoutPanel.Bottom
            'AdditionalChargeAmountFlowLayoutPanelの位置を調整
            AdditionalChargeAmountFlowLayoutPanel.Top = ChargeAmountAllFreshAirFlowLayoutPanel.Bottom
        End If
    End Sub

    '冷媒充填量 (冷媒追加設置量の計算式の左辺）　
    Private Sub SetChangeAmountLeftSide()
        '冷媒追加設置量の計算式　追加冷媒充填量　を取得する
        Dim info As CalculateFormulaTextEntity = GetChangeTextInfo(CalculateFormulaTextType.ChargeAmount1)

        If info IsNot Nothing Then
            ChargeAmountLeftSideLabel.Text = info.Text
        End If

        ' Runs even when no formula text exists, so the unit caption is then appended to the
        ' label's existing text.
        Dim helper As New SheetHeaderHelper
        ChargeAmountLeftSideLabel.Text = helper.GetTextWithUnit(ChargeAmountLeftSideLabel.Text, Parameter.UnitInfo.Refrigerant.Caption)
    End Sub

    '冷媒充填量 (冷媒追加設置量の計算式の右辺）　
    Private Sub SetChangeAmountRightSide()
        '冷媒追加設置量の計算式　デフォルト値を取得する
        Dim setting As DefaultsEntity = GetDefaultSetting()
        Dim sb As New StringBuilder()
        sb.Append("= [A]")
        ' When the spec sheet shows a coefficient column, [B] is multiplied by that column's
        ' title. Otherwise it uses the numeric coefficient from the defaults group that has
        ' compensation entries, for the current horsepower unit kind.
        If _specViewer.VisibleCoefficient Then
            sb.Append(String.Format(" + ([B] x {0})", _specViewer.CoefficientTitle))
        Else
            Dim coefficient As Double = setting.GetGroupOrDefault(Parameter.SystemUnit.Group, Function(g) g.Compensation.Any()).
                Compensation.GetCollectionOfUnit(Parameter.UnitInfo.Horsepower.Kind).First().Coefficient
            ' A coefficient of exactly 1.0 is left out, so 1.0 gives " + [B]" while 1.5 gives " +
            ' ([B] x 1.5)".
            If coefficient <> 1.0 Then
                sb.Append(String.Format(" + ([B] x {0:f1})", coefficient))
            Else
                sb.Append(" + [B]")
            End If
        End If

        ' The same rule decides whether the [C] term label itself is visible.
        If VisibleCPartLabel(setting) Then
            sb.Append(" + [C]")
        End If

        ChargeAmountRightSideLabel.Text = sb.ToString()
    End Sub

    '冷媒充填量　全外気シャットダウン時　を表示
    Private Sub SetChargeAmountAllFreshAirLabel()
        Dim sb As New StringBuilder()

        sb.Append("[A]")
        Dim coefficient As Double = GetCoefficientAllFreshAir()
        ' Always built, even for coefficient 0, but the panel is then hidden by the next line.
        sb.Append(String.Format(" + ([B] x {0:f1})", coefficient))
        ChargeAmountAllFreshAirValueLabel.Text = sb.ToString()
        ChargeAmountAllFreshAirFlowLayoutPanel.Visible = coefficient <> 0.0
    End Sub

    '冷媒移し量計算式の設定
    Private Sub SetChargeAmountAdditionalRefrigerant()
        'LZ-E800/1600の場合LZシリーズと計算式が異なる
        Dim setting As DefaultsEntity = GetDefaultSetting()
        ' Runs after the [A] to [D] setters, so in this case it replaces their text and the
        ' right-hand side set earlier.
        If setting.CalculateDialogType.UseInterlockCoefficient Then
            '冷媒移し量計算式　[A]
            ChargeAmountRightSideLabel.Text = "= ([A] * [B]) + [C]"
            '冷媒追加設置量の計算式　[A]
            Dim additionalPerLengthByRefrigerantType As String() = GetPipeLengthFormulaString()
            ' The pipe formula lines are stacked with line breaks, and Table1Name follows the last
            ' one.
            AdditionalChargeAmountAPartLabel.Text = "[A].  " & String.Join(Environment.NewLine, additionalPerLengthByRefrigerantType) & " " & Table1Name

            '冷媒追加設置量の計算式　[B]
            AdditionalChargeAmountBPartLabel.Text = "[B].  " & Table2Name
            '冷媒追加設置量の計算式　[C]
            AdditionalChargeAmountCPartLabel.Text = "[C].  " & Table3Name
            '冷媒追加設置量の計算式　[D]
            AdditionalChargeAmountDPartLabel.Text = If(String.IsNullOrEmpty(Table4Name), String.Empty, "[D].  " & Table4Name)

            AdditionalChargeAmountDPartLabel.Visible = Not String.IsNullOrEmpty(Table4Name)
            If AdditionalChargeAmountDPartLabel.Visible Then
                ChargeAmountRightSideLabel.Text &= " + [D]"
            Else
                ' With [D] hidden, the panel shrinks by that label's height so no blank gap
                ' remains.
                AdditionalChargeAmountFlowLayoutPanel.Height -= AdditionalChargeAmountDPartLabel.Height
            End If
        End If
    End Sub

    '冷媒追加設置量の計算式　[A]
    Private Sub SetAdditionalChargeAmountAPart()
        '冷媒追加設置量の計算式　[A]用の値を取得する
        Dim info As CalculateFormulaTextEntity = GetChangeTextInfo(CalculateFormulaTextType.ChargeAmount2)

        ' Without a configured text, message 3413 is formatted with the horsepower unit caption.
        AdditionalChargeAmountAPartLabel.Text = "[A].  " & If(info Is Nothing, MessageManager.GetMessage(3413, Parameter.UnitInfo.Horsepower.Caption), info.Text)
    End Sub

    '冷媒追加設置量の計算式　[B]
    Private Sub SetAdditionalChargeAmountBPart()
        '冷媒追加設置量の計算式　[B]用の値を取得する
        Dim info As CalculateFormulaTextEntity = GetChangeTextInfo(CalculateFormulaTextType.ChargeAmount3)
        Dim resultMessage As String = MessageManager.GetMessage(3414, String.Join(Environment.NewLine, GetPipeLengthFormulaString()))

        ' With a configured text, the pipe-length message goes on its own line, indented to the
        ' width of the "[B].  " prefix.
        AdditionalChargeAmountBPartLabel.Text = "[B].  " & If(info Is Nothing, resultMessage, info.Text & Environment.NewLine & GetTextHeaderSpace() & resultMessage)
    End Sub

    '冷媒追加設置量の計算式　[C]
    Private Sub SetAdditionalChargeAmountCPart()
        '冷媒追加設置量の計算式　[C]用の値を取得する
        Dim info As CalculateFormulaTextEntity = GetChangeTextInfo(CalculateFormulaTextType.ChargeAmount4)

        If info IsNot Nothing Then
            AdditionalChargeAmountCPartLabel.Text = "[C].  " & info.Text
        End If

        ' Visibility is decided independently of the text, so the label may show its designer text
        ' when no configured text exists.
        AdditionalChargeAmountCPartLabel.Visible = VisibleCPartLabel()
    End Sub

    '冷媒追加設置量の計算式　[D]
    Private Sub SetAdditionalChargeAmountDPart()
        '冷媒追加設置量の計算式　[D]用の値を取得する
        Dim info As CalculateFormulaTextEntity = GetChangeTextInfo(CalculateFormulaTextType.ChargeAmount5)

        AdditionalChargeAmountDPartLabel.Text = If(info Is Nothing, String.Empty, String.Format("[D]. {0}", info.Text))
        ' Hidden when there is no configured text, since the label is then empty.
        AdditionalChargeAmountDPartLabel.Visible = Not String.IsNullOrEmpty(AdditionalChargeAmountDPartLabel.Text)
    End Sub

    'C部が表示かの判定
    Private Function VisibleCPartLabel() As Boolean
        Dim setting As DefaultsEntity = GetDefaultSetting()
        Return VisibleCPartLabel(setting)
    End Function

    '室内機の化丈があるか（計算式の右辺CPartLabelを表示するか判定)
    Private Function VisibleCPartLabel(defaults As DefaultsEntity) As Boolean
        ' When indoor refrigerant is selectable in the defaults, [C] is shown without reading the
        ' model.
        If defaults.SelectableIndoorRefrigerant Then
            'Trueの場合はCPartを表示
            Return True
        End If

        Dim currentModel As Model = GetModel()
        ' Picks the outdoor model whose SystemType matches the current system number; with no
        ' model or no match, [C] is hidden.
        Dim systemModel As OutdoorModel = If(currentModel Is Nothing, Nothing,
            currentModel.OutdoorModels.FirstOrDefault(Function(m) m.SystemType = Parameter.SystemUnit.No))

        If systemModel Is Nothing Then
            Return False
        End If
        ' True if any capacity in any group of that model allows per-capacity refrigerant
        ' selection.
        Dim isSelectable As Boolean = systemModel.Groups.
            SelectMany(Function(g) g.Capacities).
            Any(Function(c) c.SelectableRefrigerantPerCapacity)
        Return isSelectable
    End Function

    '全外気時の追加冷媒充填量計算式倍率
    Private Function GetCoefficientAllFreshAir() As Double
        Dim currentModel As Model = GetModel()
        Dim systemModel As OutdoorModel = If(currentModel Is Nothing, Nothing,
            currentModel.OutdoorModels.FirstOrDefault(Function(m) m.SystemType = Parameter.SystemUnit.No))

        If systemModel Is Nothing Then
            Return 0.0
        End If
        ' Only the first capacity, across all groups in order, that allows all-fresh-air intake
        ' supplies the coefficient. A result of 0 makes the all-fresh-air line hidden.
        Dim allFAIntake As OutdoorCapacity = systemModel.Groups.
            SelectMany(Function(g) g.Capacities).
            FirstOrDefault(Function(c) c.SelectableAllFAIntake)

        Dim coefficient As Double = allFAIntake.GetOrElse(Function(x) x.Coefficient?.AllFreshAir, 0).Value

        Return coefficient
    End Function

    '既設の冷媒種類(サイズ別）に対する冷媒追加設置量計算式リストを取得
    Private Function GetPipeLengthFormula() As List(Of String)
        Dim pipes As PipeCollection = GetPipeCollection()

        Dim formulas As New List(Of String)
        ' Each pipe becomes one message 3412 term. Every third term (indexes 2, 5, …) gets a
        ' trailing line break, so after joining, each line holds at most three terms.
        For index As Integer = 0 To pipes.Count - 1
            Dim pipe As PipeEntity = pipes(index)

            Dim formula As String = MessageManager.GetMessage(3412, pipe.Standard, pipe.Refrigerant, Parameter.UnitInfo.AdditionalRefrigerantPerLength)
            If index Mod 3 = 2 Then
                formula &= Environment.NewLine
            End If
            formulas.Add(formula)
        Next

        Return formulas
    End Function

    '既設の冷媒種類(サイズ別）に対する冷媒追加設置量計算式リストを取得
    Private Function GetPipeLengthFormulaString() As String()
        Dim formulas As List(Of String) = GetPipeLengthFormula()
        '1つの文字列に連結
        Dim sb As New StringBuilder()
        ' Joining puts " + " after each break, so with four pipes the text is "t1 + t2 + t3", a
        ' break, then " + t4". AppendLine adds a final break, whose empty piece the split removes.
        sb.AppendLine(String.Join(" + ", formulas.ToArray()))

        Dim adjustments As String() = sb.ToString().Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        For index As Integer = 1 To adjustments.Length - 1
            ' Continuation lines are indented by the header width minus the separator width, here
            ' 6 − 3 = 3 spaces. Their leading " + " then lines up with text after the "[X].  "
            ' prefix.
            adjustments(index) = New String(" "c, GetTextHeaderSpace().Length - " + ".Length) & adjustments(index)
        Next

        Return adjustments
    End Function

    '既設の配管一覧(LiquidPipe）を取得する
    Private Function GetPipeCollection() As PipeCollection
        Dim defaults As DefaultsEntity = GetDefaultSetting()

        ' Sort is called on the cached defaults' liquid pipe list before taking the collection for
        ' the current refrigerant unit kind, so the formulas come out in that order.
        defaults.LiquidPipe.Sort()
        Dim pipes As PipeCollection = defaults.LiquidPipe.GetCollectionOfRefrigerantUnit(Parameter.UnitInfo.Refrigerant.Kind)

        Return pipes
    End Function

    'デフォルト設定取得
    Private Function GetDefaultSetting() As DefaultsEntity
        ' A Static local in an instance method lives as long as this dialog. Defaults are read
        ' once per system number, and later calls reuse the same entity.
        Static defaults As Dictionary(Of Integer, DefaultsEntity) = New Dictionary(Of Integer, DefaultsEntity)()
        If defaults.ContainsKey(Parameter.SystemUnit.No) Then
            Return defaults(Parameter.SystemUnit.No)
        End If

        Dim manager As New DefaultsManager()
        Dim entity As DefaultsEntity = manager.Read().GetDefault(Parameter.SystemUnit.No)
        defaults.Add(Parameter.SystemUnit.No, entity)
        Return entity
    End Function

    Private Function GetModel() As Model
        ' Read once on first use and then shared by VisibleCPartLabel and
        ' GetCoefficientAllFreshAir for the life of this dialog.
        Static cachedModel As Model
        If cachedModel Is Nothing Then
            Dim manager As New ModelManager()
            cachedModel = manager.Read()
        End If
        Return cachedModel
    End Function

    '冷媒追加設置量の計算式テキストを取得
    Private Function GetChangeTextInfo(type As CalculateFormulaTextType) As CalculateFormulaTextEntity
        'デフォルト設定から値を取得
        Dim setting As DefaultsEntity = GetDefaultSetting()
        Dim infoList As List(Of CalculateFormulaTextEntity) = setting.CalculateFormulaTexts

        ' Returns the first formula text whose Type matches, or Nothing when none is configured;
        ' each setter then falls back or keeps its label text.
        Return infoList.FirstOrDefault(Function(x) x.Type = type)
    End Function

    Private Function GetTextHeaderSpace() As String
        ' Six spaces, the width of a term prefix such as "[A].  ", used to indent continuation
        ' lines.
        Return New String(" "c, "[X].  ".Length)
    End Function


#End Region 'Methods

End Class
