' Lets the user pick one graph series and whether to search for its maximum or minimum, then
' returns that choice as a ValueSearchEntity. Setting and IndicationCollection must be assigned
' before Initialize runs, because it looks up each configured series in the collection to fill the
' element list. SearchPattern later reads both combo boxes and finds the selected item's section
' by scanning the same collection.
Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.Collections

Public NotInheritable Class GraphValueSearchDialog
    Inherits BaseWindow

    Public Sub New()
        InitializeComponent()
    End Sub

    Private _setting As GraphSettingEntity
    Private _indicationCollection As IndicationCollection


    <System.ComponentModel.Browsable(False)> _
    Public Property Setting() As GraphSettingEntity
        Get
            Return Me._setting
        End Get
        Set(ByVal value As GraphSettingEntity)
            Me._setting = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property IndicationCollection() As IndicationCollection
        Get
            Return Me._indicationCollection
        End Get
        Set(ByVal value As IndicationCollection)
            Me._indicationCollection = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property SearchPattern() As ValueSearchEntity
        Get
            ' Yields Nothing when nothing is selected, as happens when no series qualified and the
            ' list is empty.
            If Not Me.GraphElementComboBox.SelectedValue Is Nothing AndAlso TypeOf (Me.GraphElementComboBox.SelectedValue) Is IndicationItem Then
                Dim selected As IndicationItem = CType(Me.GraphElementComboBox.SelectedValue, IndicationItem)
                ' CInt is needed because the search-type combo is bound to Integer values, not to
                ' SearchValueType.
                Dim searchType As SearchValueType = CType(CInt(Me.SearchForMaximumComboBox.SelectedValue), SearchValueType)
                ' Stays empty if no entity in the collection contains the selected item; the first
                ' matching entity wins.
                Dim section As String = String.Empty
                For Each item As IndicationEntity In IndicationCollection
                    If item.Items.Contains(selected) Then
                        section = item.Section
                        Exit For
                    End If
                Next
                Return New ValueSearchEntity(section, selected.No, searchType)
            Else
                Return Nothing
            End If
        End Get
    End Property


    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        Dim graphElemneList As New List(Of KeyValuePair(Of String, IndicationItem))
        For Each val As GraphSettingItem In Me.Setting.Items
            For Each series As SeriesSetting In val.Series
                Dim ind As IndicationItem = Me.IndicationCollection.GetItem(IndicationGroup.Graph, series.Section, series.No)
                ' Series missing from the collection, or drawn on a custom axis, are left out of
                ' the list.
                If Not ind Is Nothing AndAlso Not ind.SeriesAppearance.UseCustomAxis Then
                    ' Line feeds in the name become spaces, so Title "T" and Name "A" & vbLf & "B"
                    ' give "<T>(A B)".
                    Dim l As String = String.Format("<{0}>({1})", ind.Title, ind.Name.Replace(vbLf, " "))
                    Dim kvp As New KeyValuePair(Of String, IndicationItem)(l, ind)
                    graphElemneList.Add(kvp)
                End If
            Next
        Next
        Me.GraphElementComboBox.DataSource = graphElemneList
        Me.GraphElementComboBox.DisplayMember = "Key"
        Me.GraphElementComboBox.ValueMember = "Value"

        ' SearchPattern reads the chosen search type as an Integer SelectedValue.
        Me.SearchForMaximumComboBox.DataSource = {New KeyValuePair(Of String, Integer)(NameOf(SearchValueType.Maximum), SearchValueType.Maximum), New KeyValuePair(Of String, Integer)(NameOf(SearchValueType.Minimum), SearchValueType.Minimum)}
        Me.SearchForMaximumComboBox.DisplayMember = "Key"
        Me.SearchForMaximumComboBox.ValueMember = "Value"

        ' With no qualifying series, OK stays disabled.
        Me.OkActionButton.Enabled = graphElemneList.Count <> 0
    End Sub

End Class
