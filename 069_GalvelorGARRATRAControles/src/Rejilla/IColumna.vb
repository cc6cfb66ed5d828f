' Wraps one column of a drag-and-drop grid and exposes its display settings as properties. The
' column is looked up by name on every access. Most properties read and write the live
' DataGridViewColumn directly. Decimal count, digit grouping, the forbidden flag and the grouping
' state are kept in fields instead. Setting NumeroDecimales or NumerosPuntuados reruns
' AplicarFormato, which picks alignment and format from the column's ValueType, so TipoDatos
' should be set before either of them. A grouping level of 0 always clears the selected grouping
' item.
Option Strict On
Option Infer Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Data
Namespace Rejilla
    ''' <summary>
    ''' Holds no column object of its own, only the grid and the column name, so every column
    ''' property goes through Columna.
    ''' </summary>
    Public Class IColumna
    
        ''' <summary>
        ''' Owning grid; Columna resolves the wrapped column through this grid's Columns collection.
        ''' </summary>
        Private _dataGridView As Galvelor.GARRATRA.Controles.Rejilla.DataGrid.DragDropGrid
    
        ''' <summary>
        ''' Inputs to AplicarFormato; changing either one through its property recomputes Formato
        ''' and Alineacion.
        ''' </summary>
        Private _numeroDecimales As Integer = 0
        Private _numerosPuntuados As Boolean = False
        ''' <summary>
        ''' Mirrors the last value given to Prohibida, which hides the column when true.
        ''' </summary>
        Private _prohibida As Boolean = False
        Private _habilitarVisibilidad As Boolean = True
        Private _ordenDescAgrupacion As Boolean = False
        Private _nivelAgrupacion As Integer = 0
        ''' <summary>
        ''' Key used by Columna to find the column in the grid; Nombre returns the column's
        ''' DataPropertyName instead, which may differ.
        ''' </summary>
        Private _nombre As String
        Private _itemSeleccionAgrupacion As String
    
        ''' <summary>
        ''' A column with this name must already exist in the grid, because setting Cabecera below
        ''' writes through Columna.
        ''' </summary>
        Friend Sub New(dragdropgrid As Galvelor.GARRATRA.Controles.Rejilla.DataGrid.DragDropGrid, nombreColumna As String)

            Me._dataGridView = dragdropgrid
            _nombre = nombreColumna
            _itemSeleccionAgrupacion = ""

            ' Header text is overwritten at construction with the normalised column name.
            Cabecera = Util.NormalizarCabecera(nombreColumna)

        End Sub
        ''' <summary>
        ''' Chooses alignment and format from the CLR Type.Name of the column's ValueType and does
        ''' nothing when ValueType is Nothing. For example, a Decimal column with 2 decimals gives
        ''' "###,###,###,##0.00" with digit grouping and "0.00" without; with 0 decimals it gives
        ''' "###,###,###,##0" or "0".
        ''' </summary>
        Private Sub AplicarFormato(numeroDecimales As Integer, numerosPuntuados As Boolean)
            Dim dataType As Type = Me.TipoDatos
            If Not dataType Is Nothing Then
                Select Case dataType.Name
                    ' For integer types the decimal count is ignored; an empty format leaves the
                    ' default ToString output.
                    Case "Int32", "Int64", "Int16", "Integer", "Long", "Short"
                        Alineacion = DataGridViewContentAlignment.MiddleRight
                        If numerosPuntuados Then
                            Formato = "###,###,###,##0"
                        Else
                            Formato = ""
                        End If
    
                    Case "Double", "Single", "Decimal"
                        Alineacion = DataGridViewContentAlignment.MiddleRight
                        ' StrDup repeats "0" once per decimal, so 3 decimals append ".000".
                        If numeroDecimales > 0 Then
                            If numerosPuntuados Then
                                Formato = "###,###,###,##0." & StrDup(numeroDecimales, "0")
                            Else
                                Formato = "0." & StrDup(numeroDecimales, "0")
                            End If
                        Else
                            If numerosPuntuados Then
                                Formato = "###,###,###,##0"
                            Else
                                Formato = "0"
                            End If
                        End If
    
                    Case "Boolean"
                        Alineacion = DataGridViewContentAlignment.MiddleCenter
                        Formato = ""
    
                    ' Dates only get left alignment; any Formato already on the column is kept.
                    Case "Date", "DateTime"
                        Alineacion = DataGridViewContentAlignment.MiddleLeft
    
                    ' "Byte[]" is the Type.Name of a byte array.
                    Case "Byte[]"
                        Alineacion = DataGridViewContentAlignment.MiddleLeft
                        Formato = "(byte)"
    
                    Case Else
                        Alineacion = DataGridViewContentAlignment.MiddleLeft
                        Formato = ""
    
                End Select
            End If
        End Sub
    
        ''' <summary>
        ''' Resolved on every access instead of cached, so this always reflects the column currently
        ''' in the grid under _nombre.
        ''' </summary>
        Private ReadOnly Property Columna() As DataGridViewColumn

            Get
                Return _dataGridView.Columns(Me._nombre)
            End Get
        End Property

        ''' <summary>
        ''' True only for combo box columns; Items, DataSource, DisplayMember and ValueMember return
        ''' Nothing otherwise.
        ''' </summary>
        Friend ReadOnly Property TieneDominio() As Boolean
            Get
                Return TypeOf Columna Is DataGridViewComboBoxColumn
            End Get
        End Property

        Friend ReadOnly Property Items() As DataGridViewComboBoxCell.ObjectCollection

            Get
                If TieneDominio Then
                    Return DirectCast(Columna, DataGridViewComboBoxColumn).Items
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Friend ReadOnly Property DataSource() As DataTable

            Get
                If TieneDominio Then
                    ' DirectCast needs the combo's DataSource to be a DataTable or Nothing; any
                    ' other source type throws InvalidCastException.
                    Return DirectCast(DirectCast(Columna, DataGridViewComboBoxColumn).DataSource, DataTable)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Friend ReadOnly Property DisplayMember() As String

            Get
                If TieneDominio Then
                    Return DirectCast(Columna, DataGridViewComboBoxColumn).DisplayMember
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Friend ReadOnly Property ValueMember() As String
            Get
                If TieneDominio Then
                    Return DirectCast(Columna, DataGridViewComboBoxColumn).ValueMember
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public Property Alineacion() As DataGridViewContentAlignment
            Get
                Return Columna.DefaultCellStyle.Alignment
            End Get

            Set(ByVal value As DataGridViewContentAlignment)

                ' Combo box columns are always left aligned whatever value is passed, so the right
                ' alignment from AplicarFormato never reaches them.
                If TypeOf Columna Is DataGridViewComboBoxColumn Then
                    Columna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Else
                    Columna.DefaultCellStyle.Alignment = value
                End If

            End Set

        End Property

        Public Property Ancho() As Integer
            Get
                Return Columna.Width
            End Get

            Set(ByVal value As Integer)

                Columna.Width = value

            End Set

        End Property
        
        Public Property Cabecera() As String
            Get
                Return Columna.HeaderText
            End Get

            Set(ByVal value As String)

                Columna.HeaderText = value

            End Set

        End Property

        Public Property Congelada() As Boolean
            Get
                Return Columna.Frozen
            End Get

            Set(ByVal value As Boolean)

                Columna.Frozen = value
            End Set

        End Property

        Public Property Descripcion() As String
            Get
                Return Columna.ToolTipText
            End Get

            Set(ByVal value As String)

                Columna.ToolTipText = value

            End Set

        End Property

        Public Property Formato() As String
            Get
                Return Columna.DefaultCellStyle.Format
            End Get
            Set(ByVal value As String)

                Columna.DefaultCellStyle.Format = value
            End Set
        End Property

        Public Property HabilitarVisibilidad() As Boolean
            Get
                Return _habilitarVisibilidad
            End Get

            Set(ByVal value As Boolean)

                _habilitarVisibilidad = value

            End Set
        End Property

        Public ReadOnly Property Nombre() As String
            Get
                Return Columna.DataPropertyName
            End Get
        End Property

        Public Property NumeroDecimales() As Integer
            Get
                Return _numeroDecimales
            End Get
            Set(ByVal value As Integer)

                _numeroDecimales = value
                
                ' Recomputes the format with the new decimal count and the stored grouping flag.
                AplicarFormato(value, _numerosPuntuados)
            End Set

        End Property

        Public Property NumerosPuntuados() As Boolean
            Get
                Return _numerosPuntuados
            End Get
            Set(ByVal value As Boolean)
                _numerosPuntuados = value
         
                ' Recomputes the format with the stored decimal count and the new grouping flag.
                AplicarFormato(_numeroDecimales, value)
        
        
            End Set
        End Property

        Public Property Prohibida() As Boolean
            Get
                Return _prohibida
            End Get
            Set(ByVal value As Boolean)
                _prohibida = value

                ' Hides the column when forbidden; Visible can still show it later without
                ' clearing _prohibida.
                Columna.Visible = Not value

            End Set
        End Property

        Public Property TextoNulo() As String
            Get
                    Return Columna.DefaultCellStyle.NullValue.ToString
            End Get
            Set(ByVal value As String)

                Columna.DefaultCellStyle.NullValue = value

            End Set
        End Property

        Public Property TipoDatos() As Type
            Get
                Return Columna.ValueType
            End Get
            Set(ByVal value As Type)

                Columna.ValueType = value

            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return Columna.Visible
            End Get

            Set(ByVal value As Boolean)

                Columna.Visible = value

            End Set
        End Property

        Public Property ItemSeleccionAgrupacion() As String
            Get
                ' Returns empty whenever the column is not grouped.
                If NivelAgrupacion = 0 Then
                    Return ""
                Else
                    Return Me._itemSeleccionAgrupacion
                End If
            End Get

            Set(ByVal value As String)

                ' Ignored while NivelAgrupacion is 0, so set the level first. For example, at
                ' level 0 assigning "X" stores "", and raising the level to 1 afterwards still
                ' leaves "".
                If NivelAgrupacion = 0 Then
                    Me._itemSeleccionAgrupacion = ""
                Else
                    Me._itemSeleccionAgrupacion = value
                End If

            End Set
        End Property

        Public Property OrdenDescAgrupacion() As Boolean
            Get
                Return Me._ordenDescAgrupacion
            End Get

            Set(ByVal value As Boolean)

                Me._ordenDescAgrupacion = value

            End Set
        End Property

        Public Property NivelAgrupacion() As Integer
            Get
                Return Me._nivelAgrupacion
            End Get

            Set(ByVal value As Integer)

                Me._nivelAgrupacion = value

                ' Dropping the level to 0 discards any selected grouping item.
                If Me._nivelAgrupacion = 0 Then
                    Me._itemSeleccionAgrupacion = ""
                End If
            End Set
        End Property

        Public Property SoloLectura() As Boolean
            Get
                Return Columna.ReadOnly
            End Get

            Set(ByVal value As Boolean)

                Columna.ReadOnly = value

            End Set
        End Property

        Public Property OrdenVisualizacion() As Integer
            Get
                Return Columna.DisplayIndex
            End Get

            Set(ByVal value As Integer)

                Columna.DisplayIndex = value

            End Set
        End Property

        Public Property PermitirOrdenacion() As Boolean
            Get
                ' Reads false for both Programmatic and NotSortable modes.
                Return Columna.SortMode = DataGridViewColumnSortMode.Automatic
            End Get

            Set(ByVal value As Boolean)

                If value Then
                    Columna.SortMode = DataGridViewColumnSortMode.Automatic
                Else
                    ' Disabling sorting switches to Programmatic, not NotSortable.
                    Columna.SortMode = DataGridViewColumnSortMode.Programmatic
                End If

            End Set

        End Property

        Public Property AjusteDeLinea() As Boolean
            Get
                ' A WrapMode of NotSet reads as false.
                Return Columna.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End Get
            Set(ByVal value As Boolean)

                If value Then
                    Columna.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                Else
                    Columna.DefaultCellStyle.WrapMode = DataGridViewTriState.False
                End If

            End Set
        End Property

        Public Overrides Function ToString() As String

            ' Returns the header text, so lists and combo boxes holding these objects show the
            ' header.
            Return Cabecera
        End Function
    End Class
End Namespace
