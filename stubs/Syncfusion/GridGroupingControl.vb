' Stand-in for Syncfusion's GridGroupingControl, which NuGet does not serve here; written from
' FrmExportar's calls only. A DataGridView that shows the rows of the bound DataTable in its
' columns; its records read the bound rows, hidden columns included.

Namespace Syncfusion.Windows.Forms
    Public Enum GridVisualStyles
        Office2016Colorful
    End Enum
End Namespace

Namespace Syncfusion.Grouping
    <Flags>
    Public Enum EngineOptimizations
        DisableCounters = 1
    End Enum

    Public Class Record
        Private ReadOnly Linha As DataRowView

        Friend Sub New(ByVal Linha As DataRowView)
            Me.Linha = Linha
        End Sub

        Public Function GetValue(ByVal Campo As String) As Object
            Return Linha(Campo)
        End Function
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridSelectionFlags
        Row = 1
        AlphaBlend = 2
    End Enum

    ' The values multiply into a DataGridViewContentAlignment.
    Public Enum GridHorizontalAlignment
        Left = 1
        Right = 4
    End Enum

    Public Enum GridVerticalAlignment
        Middle = 16
    End Enum

    Public Enum GridShowCurrentCellBorder
        GrayWhenLostFocus
    End Enum

    Public Enum GridListBoxSelectionColorOptions
        ApplySelectionColor
    End Enum
End Namespace

Namespace Syncfusion.Windows.Forms.Grid.Grouping
    Public Class GridGroupingControl
        Inherits DataGridView

        Private oTabela As DataTable

        Public Sub New()
            Table = New GridTable(Me)
            TableDescriptor = New GridTableDescriptor(Me)
        End Sub

        Public ReadOnly Property Table As GridTable
        Public ReadOnly Property TableOptions As New GridTableOptions
        Public ReadOnly Property TableDescriptor As GridTableDescriptor
        Public ReadOnly Property TopLevelGroupOptions As New GridGroupOptions
        Public ReadOnly Property TableModel As New GridModel
        ''' <summary>
        ''' GridVisualStyles is only stored in this stub and changes nothing on screen, unlike
        ''' Syncfusion's grid, where it sets the look of the whole grid.
        ''' </summary>
        Public Property GridVisualStyles As GridVisualStyles
        Public Property EnableAutoSize As Boolean
        Public Property AllowedOptimizations As Syncfusion.Grouping.EngineOptimizations
        Public Property AlphaBlendSelectionColor As Color
        Public Property ShowCurrentCellBorderBehavior As GridShowCurrentCellBorder
        Public Property UseRightToLeftCompatibleTextBox As Boolean
        Public Property VersionInfo As String

        ''' <summary>The bound DataTable: one column per table column, one row per table row.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return oTabela
            End Get
            Set(value As Object)
                ' The rows are copied once, when DataSource is set. Later changes to the DataTable
                ' do not show until it is set again, unlike Syncfusion's grid, which follows the
                ' bound table.
                oTabela = value
                Rows.Clear()
                Columns.Clear()
                If oTabela Is Nothing Then Return

                For Each Coluna As DataColumn In oTabela.Columns
                    Columns.Add(New DataGridViewTextBoxColumn With {.Name = Coluna.ColumnName, .HeaderText = Coluna.ColumnName, .ValueType = Coluna.DataType,
                                .SortMode = If(TableOptions.AllowSortColumns, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)})
                Next
                For Each Linha As DataRowView In oTabela.DefaultView
                    Rows.Add(Linha.Row.ItemArray)
                Next
            End Set
        End Property

        Friend ReadOnly Property Vista As DataView
            Get
                Return If(oTabela Is Nothing, Nothing, oTabela.DefaultView)
            End Get
        End Property
    End Class

    Public Class GridTable
        Friend Sub New(ByVal Grelha As GridGroupingControl)
            Records = New GridRecords(Grelha)
        End Sub

        Public ReadOnly Property Records As GridRecords
        Public Property DefaultRecordRowHeight As Integer
        Public Property DefaultColumnHeaderRowHeight As Integer
    End Class

    Public Class GridRecords
        Private ReadOnly Grelha As GridGroupingControl

        Friend Sub New(ByVal Grelha As GridGroupingControl)
            Me.Grelha = Grelha
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                ' Records read the table's DefaultView, not the grid's rows, so a sort the user
                ' makes on screen does not change their order here. In Syncfusion's grid, Records
                ' follow the sorted display order.
                Return If(Grelha.Vista Is Nothing, 0, Grelha.Vista.Count)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Indice As Integer) As Syncfusion.Grouping.Record
            Get
                Return New Syncfusion.Grouping.Record(Grelha.Vista(Indice))
            End Get
        End Property
    End Class

    ''' <summary>AllowSortColumns applies to the columns that DataSource creates.</summary>
    Public Class GridTableOptions
        Public Property AllowSortColumns As Boolean = True
        Public Property ListBoxSelectionMode As SelectionMode
        Public Property ListBoxSelectionColorOptions As GridListBoxSelectionColorOptions
        Public Property AllowSelection As GridSelectionFlags
    End Class

    Public Class GridTableDescriptor
        Private ReadOnly Grelha As GridGroupingControl

        Friend Sub New(ByVal Grelha As GridGroupingControl)
            Me.Grelha = Grelha
            VisibleColumns = New GridVisibleColumns(Grelha)
        End Sub

        Public ReadOnly Property VisibleColumns As GridVisibleColumns

        Public ReadOnly Property Columns(ByVal Nome As String) As GridColumnDescriptor
            Get
                Return New GridColumnDescriptor(Grelha.Columns(Nome))
            End Get
        End Property

        Public Property AllowEdit As Boolean
            Get
                Return Not Grelha.ReadOnly
            End Get
            Set(value As Boolean)
                Grelha.ReadOnly = Not value
            End Set
        End Property

        Public Property AllowNew As Boolean
            Get
                Return Grelha.AllowUserToAddRows
            End Get
            Set(value As Boolean)
                Grelha.AllowUserToAddRows = value
            End Set
        End Property

        Public Property AllowRemove As Boolean
            Get
                Return Grelha.AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                Grelha.AllowUserToDeleteRows = value
            End Set
        End Property
    End Class

    Public Class GridVisibleColumns
        Private ReadOnly Grelha As GridGroupingControl

        Friend Sub New(ByVal Grelha As GridGroupingControl)
            Me.Grelha = Grelha
        End Sub

        ''' <summary>Hides the column; its values stay in the records.</summary>
        Public Sub Remove(ByVal Nome As String)
            Grelha.Columns(Nome).Visible = False
        End Sub
    End Class

    Public Class GridColumnDescriptor
        Private ReadOnly Coluna As DataGridViewColumn

        Friend Sub New(ByVal Coluna As DataGridViewColumn)
            Me.Coluna = Coluna
            Appearance = New GridAppearance(Coluna)
        End Sub

        Public ReadOnly Property Appearance As GridAppearance

        Public Property Width As Integer
            Get
                Return Coluna.Width
            End Get
            Set(value As Integer)
                Coluna.Width = value
            End Set
        End Property

        Public Property HeaderText As String
            Get
                Return Coluna.HeaderText
            End Get
            Set(value As String)
                Coluna.HeaderText = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return Coluna.ReadOnly
            End Get
            Set(value As Boolean)
                Coluna.ReadOnly = value
            End Set
        End Property
    End Class

    Public Class GridAppearance
        Friend Sub New(ByVal Coluna As DataGridViewColumn)
            AnyRecordFieldCell = New GridCellStyle(Coluna.DefaultCellStyle)
        End Sub

        Public ReadOnly Property AnyRecordFieldCell As GridCellStyle
    End Class

    ''' <summary>The record cells of one column: alignment and number format.</summary>
    Public Class GridCellStyle
        Private ReadOnly Estilo As DataGridViewCellStyle

        Friend Sub New(ByVal Estilo As DataGridViewCellStyle)
            Me.Estilo = Estilo
        End Sub

        ' DataGridViewContentAlignment is the horizontal factor (1, 2, 4) times the vertical one
        ' (1, 16, 256); an unset alignment counts as MiddleLeft.
        Private ReadOnly Property Vertical As Integer
            Get
                Dim a = If(Estilo.Alignment = DataGridViewContentAlignment.NotSet, 16, CInt(Estilo.Alignment))
                Return If(a < 16, 1, If(a < 256, 16, 256))
            End Get
        End Property

        Public Property HorizontalAlignment As GridHorizontalAlignment
            Get
                Return If(Estilo.Alignment = DataGridViewContentAlignment.NotSet, GridHorizontalAlignment.Left, CInt(Estilo.Alignment) \ Vertical)
            End Get
            Set(value As GridHorizontalAlignment)
                Estilo.Alignment = CType(value * Vertical, DataGridViewContentAlignment)
            End Set
        End Property

        Public Property VerticalAlignment As GridVerticalAlignment
            Get
                Return Vertical
            End Get
            Set(value As GridVerticalAlignment)
                Estilo.Alignment = CType(HorizontalAlignment * value, DataGridViewContentAlignment)
            End Set
        End Property

        Public Property Format As String
            Get
                Return Estilo.Format
            End Get
            Set(value As String)
                Estilo.Format = value
            End Set
        End Property
    End Class

    Public Class GridGroupOptions
        Public Property ShowCaption As Boolean = True
        Public Property ShowAddNewRecordBeforeDetails As Boolean = True
    End Class

    Public Class GridModel
        Public ReadOnly Property Options As New GridModelOptions
    End Class

    Public Class GridModelOptions
        Public Property AlphaBlendSelectionColor As Color
    End Class
End Namespace
