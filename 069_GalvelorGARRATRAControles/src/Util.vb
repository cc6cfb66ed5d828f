' Shared helper functions for the control library. They cover screen capture and alpha fading of
' bitmaps, a lazily created default font with a fixed colour palette, and walks up or down the
' control tree: back colour, tab path, owning form, state propagation and persistent controls.
' Rows are copied, compared, merged and synchronised: SincronizarFila chains BuscarFilaEnTabla,
' FilasIguales and CopiarFila. RellenaTextoValor builds a filter expression and a caption for a
' grouped grid column, handing domain columns to RellenaTextoValorDominios and RellenaWhereYTexto.
' The file also checks and computes CIF, NIF and NIE control characters. The FuncAyuda entry
' points turn a control into a hashed ID through ObtnerIDControl and DameIDControl, then show or
' edit help using paths read from the application settings.
Imports Galvelor.GARRATRA.Controles.Persistencia
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Galvelor.GARRATRA.Controles.Formulario

''' <summary>
''' Clase con métodos estáticos para todo tipo de funcionalidades.
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class Util
    ''' <summary>
    ''' Backing field for Fuente. It stays Nothing until Fuente is first read or set, and it is
    ''' shared by every caller in the process.
    ''' </summary>
    Private Shared FuenteUsada As Font
    ' Digito de control para DNI, NIE, etc...
    Private Shared DigitsA As String = "JABCDEFGHI"
    ''' <summary>
    ''' DigitsA is indexed by a CIF control digit from 0 to 9, and DigitsB by a number Mod 23, so
    ''' from 0 to 22. Their lengths must stay 10 and 23, or a lookup goes out of range.
    ''' </summary>
    Private Shared DigitsB As String = "TRWAGMYFPDXBNJZSQVHLCKE"

    ''' <summary>
    ''' Every member is Shared, so the private constructor keeps the class from being instantiated.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Looks up a resource whose name is the enum member's text. ResourceManager returns Nothing
    ''' for an unknown name, so a missing icon comes back as Nothing rather than throwing.
    ''' </summary>
    Public Shared Function DameIcono(ByVal icono As Iconos) As Icon
        Return My.Resources.ResourceManager.GetObject(icono.ToString)
    End Function

    Friend Shared Function DameCapturaPantalla(ByVal ctl As System.Windows.Forms.Control, ByVal location As Point, ByVal size As Drawing.Size) As Drawing.Bitmap
        ' A zero or negative size is raised to 1 because a Bitmap cannot have a zero dimension.
        ' For example, a 0x20 request yields a 1x20 image.
        If size.Height <= 0 Then size.Height = 1
        If size.Width <= 0 Then size.Width = 1

        ' Only a control that sits somewhere under a Form is captured; a detached control gives
        ' Nothing.
        If Not Util.DameParentForm(ctl) Is Nothing Then
            Dim bm As New Drawing.Bitmap(size.Width, size.Height)
            Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bm)

            ' location is in ctl's client coordinates, and CopyFromScreen needs screen
            ' coordinates. The copy takes whatever pixels are on screen there, including any
            ' window that overlaps the control.
            location = ctl.PointToScreen(location)
            g.CopyFromScreen(location.X, location.Y, 0, 0, size)
            g.Dispose()
            Return bm
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Alpha is a percentage. Alpha=100 keeps each pixel's opacity, and Alpha=40 turns a fully
    ''' opaque pixel (255) into 102.
    ''' </summary>
    Friend Shared Function AplicaImageAlpha(ByVal Image As Bitmap, ByVal Alpha As Single) As Bitmap
        Dim attribs As New ImageAttributes() ' this class allow you change the alpha of image pixels that you will draw
        ' Identity matrix except the alpha row, which scales each pixel's alpha by Alpha/100 while
        ' leaving red, green and blue as they are.
        Dim mtxPixels As New ColorMatrix(New Single()() _
            {New Single() {1, 0, 0, 0, 0},
             New Single() {0, 1, 0, 0, 0},
             New Single() {0, 0, 1, 0, 0},
             New Single() {0, 0, 0, Alpha / 100, 0},  ' Alpha pixels
             New Single() {0, 0, 0, 0, 1}})
        attribs.SetColorMatrix(mtxPixels)

        ' The output is always 32bpp ARGB so the scaled alpha can be stored even when the source
        ' has no alpha channel. The source resolution is copied so the drawn image keeps its
        ' physical size.
        Dim output As New Bitmap(Image.Width, Image.Height, PixelFormat.Format32bppArgb)
        output.SetResolution(Image.HorizontalResolution, Image.VerticalResolution)

        Dim g As Graphics = Graphics.FromImage(output)
        g.DrawImage(Image, New Rectangle(0, 0, output.Width, output.Height), _
            0, 0, Image.Width, Image.Height, GraphicsUnit.Pixel, attribs)
        g.Dispose()
        attribs.Dispose()

        Return output
    End Function

#Region " Fuentes y colores "

    ''' <summary>
    ''' The first read creates a regular Tahoma font at the size of Control.DefaultFont. Setting the
    ''' property replaces the font for all callers, and setting it to Nothing brings back that
    ''' Tahoma default on the next read.
    ''' </summary>
    Public Shared Property Fuente() As Font
        Get
            If FuenteUsada Is Nothing Then
                FuenteUsada = New Font("Tahoma", FuenteDefecto.Size, FontStyle.Regular, GraphicsUnit.Point, 0)
            End If
            Return FuenteUsada
        End Get
        Set(ByVal Value As Font)
            FuenteUsada = Value
        End Set
    End Property

    Friend Shared Function FuenteDefecto() As Font
        Return Control.DefaultFont
    End Function

    Public Shared Function FuenteMayor(ByVal incremento As Integer) As Font
        Return FuenteMayor(incremento, False)
    End Function

    ''' <summary>
    ''' fs stays Regular unless bold is True; in that case it is Fuente's style plus Bold. Family,
    ''' unit and charset come from Fuente. For example, an 8.25pt Fuente with incremento 2 gives
    ''' 10.25pt.
    ''' </summary>
    Public Shared Function FuenteMayor(ByVal incremento As Integer, ByVal bold As Boolean) As Font
        Dim fs As FontStyle
        If bold Then
            fs = Fuente.Style Or FontStyle.Bold
        End If
        Return New Font(Fuente.FontFamily, Fuente.Size + incremento, fs, Fuente.Unit, Fuente.GdiCharSet, Fuente.GdiVerticalFont)
    End Function

    ''' <summary>
    ''' Compares the fonts property by property instead of by reference. Two Font objects built from
    ''' the same arguments are distinct instances, yet they count as equal here.
    ''' </summary>
    Friend Shared Function FuentesIguales(ByVal fuente1 As Font, ByVal fuente2 As Font) As Boolean
        If fuente1.FontFamily.Name = fuente2.FontFamily.Name _
            AndAlso fuente1.Height = fuente2.Height _
            AndAlso fuente1.Size = fuente2.Size _
            AndAlso fuente1.Bold = fuente2.Bold _
            AndAlso fuente1.Name = fuente2.Name _
            AndAlso fuente1.SizeInPoints = fuente2.SizeInPoints _
            AndAlso fuente1.Style = fuente2.Style _
            AndAlso fuente1.Strikeout = fuente2.Strikeout _
            AndAlso fuente1.Underline = fuente2.Underline _
            AndAlso fuente1.Unit = fuente2.Unit _
            AndAlso fuente1.Italic = fuente2.Italic _
            AndAlso fuente1.GdiVerticalFont = fuente2.GdiVerticalFont _
            AndAlso fuente1.GdiCharSet = fuente2.GdiCharSet Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Shared Function ColorAzul() As System.Drawing.Color
        Return System.Drawing.Color.FromArgb(121, 165, 187)
    End Function

    Friend Shared Function ColorAzulOscuro() As System.Drawing.Color
        Return System.Drawing.Color.FromArgb(25, 102, 187)
    End Function

    ''' <summary>
    ''' Unlike the fixed ARGB colours around it, this one follows the system Control colour, so it
    ''' changes with the Windows colour scheme.
    ''' </summary>
    Friend Shared Function ColorGrisClaro() As System.Drawing.Color
        Return System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    End Function

    Friend Shared Function ColorVerdePalido() As System.Drawing.Color
        Return System.Drawing.Color.FromArgb(220, 255, 220)
    End Function

    Friend Shared Function ColorRojoPalido() As System.Drawing.Color
        Return System.Drawing.Color.FromArgb(255, 220, 220)
    End Function

    Friend Shared Function ColorAlternado() As System.Drawing.Color
        Return System.Drawing.Color.WhiteSmoke
    End Function

    Friend Shared Function ColorSeleccion() As System.Drawing.Color
        Return System.Drawing.Color.FromArgb(200, 232, 250)
    End Function

    ' A partir de un color, devuelve otro ligeramente más claro o más oscuro
    Friend Shared Function ColorGradiente(ByVal clr As System.Drawing.Color, ByVal variacion As Integer) As System.Drawing.Color
        ' Each channel moves by variacion: up when the sum stays within 255, otherwise down. For
        ' example, (240, 100, 20) with 30 becomes (210, 130, 50). FromArgb with three arguments
        ' makes the result opaque, whatever clr's alpha was.
        Dim r, g, b As Integer

        If clr.R + variacion > 255 Then
            r = clr.R - variacion
        Else
            r = clr.R + variacion
        End If

        If clr.G + variacion > 255 Then
            g = clr.G - variacion
        Else
            g = clr.G + variacion
        End If

        If clr.B + variacion > 255 Then
            b = clr.B - variacion
        Else
            b = clr.B + variacion
        End If

        Return System.Drawing.Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Default shade step of 30 per channel.
    ''' </summary>
    Friend Shared Function ColorGradiente(ByVal clr As System.Drawing.Color) As System.Drawing.Color
        Return ColorGradiente(clr, 30)
    End Function

    ''' <summary>
    ''' Subtracts cantidad from each channel and floors the result at 0. For example, (100, 20, 200)
    ''' with cantidad 50 becomes (50, 0, 150). The 255 cap only matters for a negative cantidad. The
    ''' result is always opaque.
    ''' </summary>
    Public Shared Function Oscurecer(ByVal Clr As Color, ByVal cantidad As Integer) As Color
        Dim valR As Integer
        Dim valG As Integer
        Dim valB As Integer

        ' Oscurece el rojo
        If Clr.R > cantidad Then
            valR = Clr.R - cantidad
            If valR > 255 Then valR = 255
        Else
            valR = 0
        End If

        ' Oscurece el verde
        If Clr.G > cantidad Then
            valG = Clr.G - cantidad
            If valG > 255 Then valG = 255
        Else
            valG = 0
        End If

        ' Oscurece el azul
        If Clr.B > cantidad Then
            valB = Clr.B - cantidad
            If valB > 255 Then valB = 255
        Else
            valB = 0
        End If

        Return Color.FromArgb(valR, valG, valB)
    End Function

    ''' <summary>
    ''' Returns the first non-Transparent BackColor, starting at ctl and walking up its parents. A
    ''' Nothing control gives Transparent.
    ''' </summary>
    Friend Shared Function DameBackColor(ByVal ctl As System.Windows.Forms.Control) As System.Drawing.Color
        Dim parent As System.Windows.Forms.Control
        If ctl Is Nothing Then
            Return Color.Transparent
        ElseIf Not ctl.BackColor.Equals(Color.Transparent) Then
            Return ctl.BackColor
        End If
        parent = ctl.Parent
        While Not parent Is Nothing
            If Not parent.BackColor.Equals(Color.Transparent) Then
                Return parent.BackColor
            End If
            parent = parent.Parent
        End While
        ' No ancestor has a solid colour, so this returns ctl's own Transparent value.
        Return ctl.BackColor
    End Function

#End Region


#Region " Misc "

    ' Extrae el objeto si no es DBNull, en caso contrario devuelve un valor
    ' por defecto (cadena vacia)
    Friend Shared Function ESN(ByVal obj As Object, Optional ByVal def As Object = "") As Object
        ' Only DBNull.Value is replaced; Nothing and every other value pass through unchanged.
        If obj Is DBNull.Value Then
            Return def
        End If
        Return obj
    End Function

    ' Reemplaza el caracter "_" por un espacio, dejando la primera letra en mayup.
    ' Casca las propiedades de origen de datos
    Friend Shared Function NormalizarCabecera(ByVal nombre As String) As String
        ' Lower-cases the name, turns underscores into spaces and capitalises the first letter, so
        ' "FECHA_ALTA" becomes "Fecha alta". An empty name throws, because Chars(0) does not
        ' exist.
        nombre = nombre.ToLower.Replace("_", " ")
        nombre = nombre.Chars(0).ToString.ToUpper & nombre.Substring(1)
        Return nombre
    End Function

    ''' <summary>
    ''' Builds a sort key by prefixing each ancestor's two-digit TabIndex, outermost first. A
    ''' control with TabIndex 12 in a panel with 3 on a form with 0 gives "000312". Indexes of 100
    ''' or more take three digits.
    ''' </summary>
    Friend Shared Function DameTabIndex(ByVal ctl As Control) As String
        Dim tab As String
        Dim parent As Control
        If ctl Is Nothing Then
            Return ""
        End If

        tab = Format(ctl.TabIndex, "00")
        parent = ctl.Parent
        While Not parent Is Nothing
            tab = Format(parent.TabIndex, "00") & tab
            parent = parent.Parent
        End While

        Return tab
    End Function

    Friend Shared Function NombreControl(ByVal ctl As Control) As String
        If ctl Is Nothing Then
            Return ""
        End If
        Return ctl.Name
    End Function

    ' Devuelve un ArrayList con los controles Persistentes encontrados dentro de
    ' un UserControl
    Friend Shared Function ControlesPersistentes(ByVal UControl As System.Windows.Forms.Control) As ArrayList
        ' Depth-first search of the whole control tree under UControl for IPersistente controls,
        ' returned in container order.
        Dim ctlPersistentes As New ArrayList
        Dim ctl As System.Windows.Forms.Control

        For Each ctl In UControl.Controls
            ' A persistent control is added as a unit; its own children are not searched.
            If TypeOf ctl Is IPersistente Then
                ctlPersistentes.Add(ctl)
            Else
                ' Si estamos en un UserControl hay que mirar dentro
                For Each ctrlPersistentesInterno As IPersistente In ControlesPersistentes(ctl)
                    ctlPersistentes.Add(ctrlPersistentesInterno)
                Next
            End If
        Next
        Return ctlPersistentes
    End Function

    ''' <summary>
    ''' Climbs the parent chain to the nearest Form ancestor. A form passed in itself, or any
    ''' control with no Form above it, gives Nothing.
    ''' </summary>
    Friend Shared Function DameParentForm(ByVal ctl As Control) As Form
        If ctl Is Nothing Then Return Nothing
        If ctl.Parent Is Nothing Then
            Return Nothing
        ElseIf TypeOf ctl.Parent Is Form Then
            Return CType(ctl.Parent, Form)
        Else
            Return DameParentForm(ctl.Parent)
        End If
    End Function

    ''' <summary>
    ''' Produces the ancestors' path without the control's own name. For a control in Panel1 on
    ''' Form1, this gives Form1's namespace followed by ".Form1.Panel1.". The recursion ends at the
    ''' root, which contributes its type's namespace.
    ''' </summary>
    Friend Shared Function NombrePadre(ByVal ctl As Control) As String
        If ctl Is Nothing Then
            Return ""
        End If
        If ctl.Parent Is Nothing Then
            Return ctl.GetType.Namespace & "."
        End If
        Return NombrePadre(ctl.Parent) & ctl.Parent.Name & "."
    End Function

    ''' <summary>
    ''' Matching is by reference (Is), not by value. Returning right after RemoveAt removes only the
    ''' first match and keeps the loop from indexing past the shortened list.
    ''' </summary>
    Friend Shared Sub EliminarDeListBox(ByVal obj As Object, ByRef lst As ListBox)
        If Not lst Is Nothing Then
            Dim i As Integer
            For i = 0 To lst.Items.Count - 1
                If lst.Items(i) Is obj Then
                    lst.Items.RemoveAt(i)
                    Return
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Owners that are not a Form are ignored. For a form, it forces a repaint and assigns the
    ''' current cursor back to it.
    ''' </summary>
    Friend Shared Sub RefrescarPropietario(ByVal propietario As IWin32Window)
        If Not propietario Is Nothing AndAlso TypeOf propietario Is Form Then
            Dim fo As Form = CType(propietario, Form)
            fo.Refresh()
            fo.Cursor = fo.Cursor
        End If
    End Sub

    ' Aplica el estado especificado a todos los controles contenidos 
    ' (basado en IPersistente)
    Public Shared Sub CambiarEstadoControl(ByVal nuevoEstado As Estados, ByVal control As Control)
        ' Recursively pushes nuevoEstado down the control tree. Each control type is handled in
        ' its own way, and types not listed are only descended into.
        Dim ctl As Control

        For Each ctl In control.Controls
            If TypeOf ctl Is TextBoxes.TextoBase Then
                CType(ctl, TextBoxes.TextoBase).Estado = nuevoEstado
            ElseIf TypeOf ctl Is Rejilla.Rejilla Then
                ' A Rejilla stays enabled in every state except ModificacionMultiple.
                Select Case nuevoEstado
                    Case Estados.ModificacionMultiple
                        ctl.Enabled = False
                    Case Else
                        ctl.Enabled = True
                End Select
            ElseIf TypeOf ctl Is RejillaDetalle.FilaGrupo Then
                CType(ctl, RejillaDetalle.FilaGrupo).Estado = nuevoEstado
            ElseIf TypeOf ctl Is RejillaDetalle.RejillaGrupo Then
                ' States not listed here leave the group's ModoAcceso and Enabled as they were.
                Select Case nuevoEstado
                    Case Estados.Consulta
                        CType(ctl, RejillaDetalle.RejillaGrupo).ModoAcceso = RejillaDetalle.RejillaGrupo.ModoDeAcceso.Consulta
                        ctl.Enabled = True
                    Case Estados.Insercion, Estados.Modificacion
                        CType(ctl, RejillaDetalle.RejillaGrupo).ModoAcceso = RejillaDetalle.RejillaGrupo.ModoDeAcceso.Actualizacion
                        ctl.Enabled = True
                    Case Estados.ModificacionMultiple
                        CType(ctl, RejillaDetalle.RejillaGrupo).ModoAcceso = RejillaDetalle.RejillaGrupo.ModoDeAcceso.Consulta
                        ctl.Enabled = False
                End Select
            End If

            ' Si hay que mirar dentro del control continer
            If ctl.Controls.Count > 0 AndAlso Not TypeOf ctl Is RejillaDetalle.RejillaGrupo Then
                ' Recursion stops at a RejillaGrupo, so controls inside it are not visited here.
                ' Every other container, including TextoBase controls with children, is descended
                ' into.
                CambiarEstadoControl(nuevoEstado, ctl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Wrapping the copy in BeginEdit and EndEdit turns the column assignments into a single edit,
    ''' so the row's change events and constraint checks run once at EndEdit.
    ''' </summary>
    Public Shared Sub CopiarFila(ByVal filaOrig As DataRow, ByVal filaDest As DataRow)
        filaDest.BeginEdit()
        CopiarFilaSinBeginEndEdit(filaOrig, filaDest)
        filaDest.EndEdit()
    End Sub

    Public Shared Sub CopiarFilaSinBeginEndEdit(ByVal filaOrig As DataRow, ByVal filaDest As DataRow)
        ' Columns are taken from the destination table and read by name from the origin. The
        ' origin must have every destination column, or Item throws.
        For Each column As DataColumn In filaDest.Table.Columns
            If Not column.ReadOnly Then
                filaDest.Item(column.ColumnName) = filaOrig.Item(column.ColumnName)
            Else
                ' En una columna readonly solo copiaremos si es autoincremental y aún así no tiene los mismos valores
                If column.AutoIncrement AndAlso filaDest.Item(column.ColumnName).ToString <> filaOrig.Item(column.ColumnName).ToString Then
                    filaDest.Item(column.ColumnName) = filaOrig.Item(column.ColumnName)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the key array in the order of tabla's PrimaryKey columns, reading each value from
    ''' fila by column name.
    ''' </summary>
    Public Shared Function BuscarFilaEnTabla(ByVal fila As DataRow, ByVal tabla As DataTable) As DataRow
        Dim keys(tabla.PrimaryKey.Length - 1) As Object

        Dim i As Integer
        For i = 0 To keys.Length - 1
            keys(i) = fila.Item(tabla.PrimaryKey(i).ColumnName)
        Next
        ' Rows.Find throws when tabla has no primary key, and returns Nothing when no row matches.
        Return tabla.Rows.Find(keys)
    End Function

    ''' <summary>
    ''' Makes tablaDest hold an unmodified copy of filaOrig, matched by primary key. The matching
    ''' row is returned whether it was added, updated or already equal.
    ''' </summary>
    Public Shared Function SincronizarFila(ByVal filaOrig As DataRow, ByVal tablaDest As DataTable) As DataRow
        Dim filaDest As DataRow = BuscarFilaEnTabla(filaOrig, tablaDest)
        If filaDest Is Nothing Then
            filaDest = tablaDest.NewRow
            CopiarFila(filaOrig, filaDest)
            tablaDest.Rows.Add(filaDest)
            ' AcceptChanges marks the synchronised row as Unchanged. Without it, the row would
            ' show up as Added or Modified in the table's pending changes.
            filaDest.AcceptChanges()
        Else
            ' A row that already matches in every writable column is not touched, so its state and
            ' events stay as they are.
            If Not FilasIguales(filaDest, filaOrig) Then
                CopiarFila(filaOrig, filaDest)
                filaDest.AcceptChanges()
            End If
        End If
        Return filaDest
    End Function

    ' Crea el + o el - cuando una columna está en modo de agrupación.
    ' * Cuando se añade o quita una agrupación en una columna de un Griddle, lo hace primero
    '   para el cuadro de texto y después para las columnas correspondientes.
    ' * El primer campo, cuando se añade pone el mismo valor en sWhere y sTexto.
    ' * Para que PagarEn le resulte mas facil utilizar el operador de concatenación
    '   sTexto y sWhere se devuelven sin el caracter + o AND según corresponda. El caracter de
    '   separación se pondrá siempre al final de la anterior agrupación.
    Friend Shared Sub RellenaTextoValor(ByVal valor As Object, ByVal agrupacion As Rejilla.IColumna, ByVal incluirCabecera As Boolean, ByRef sWhere As String, ByRef sTexto As String)


        ' With incluirCabecera the caption starts with "Cabecera : "; otherwise it holds only the
        ' value.
        If incluirCabecera Then
            sTexto = agrupacion.Cabecera & " : "
        Else
            sTexto = ""
        End If

        ' A null value gives an "is null" filter and the localised null caption, whatever the
        ' column type.
        If valor Is DBNull.Value Then
            sWhere = agrupacion.Nombre & " is null"
            sTexto = sTexto & My.Resources.Nulo
            Exit Sub
        End If

        ' Columns with a domain show the looked-up description instead of the raw value.
        If agrupacion.TieneDominio Then
            RellenaTextoValorDominios(valor, agrupacion, sWhere, sTexto)
            Exit Sub
        End If

        ' The branch is chosen by the CLR type name of the column's data.
        Select Case agrupacion.TipoDatos.Name
            Case "Date", "DateTime"
                Dim fecha As Date
                fecha = CDate(ESN(valor, fecha))
                ' A date matches the half-open range from its own day up to the next day. A value
                ' on day D gives "col < #D+1# AND col >= #D#", so every time within D matches.
                Dim tomorrow As Date = fecha.AddDays(1)
                ' The # literals use MM/dd/yyyy, the invariant form that DataColumn filter
                ' expressions expect, while the caption uses dd/MM/yyyy.
                sWhere = agrupacion.Nombre & " < #" & Format(tomorrow, "MM/dd/yyyy") & "# AND " & agrupacion.Nombre & " >= #" & Format(valor, "MM/dd/yyyy") & "#"
                sTexto = sTexto & Format(valor, "dd/MM/yyyy")

            Case "Int32", "Int64", "Int16", "Integer", "Long", "Short"
                sWhere = agrupacion.Nombre & " = " & valor.ToString
                If agrupacion.NumerosPuntuados Then
                    sTexto = sTexto & Format(valor, "#,##0")
                Else
                    sTexto = sTexto & valor.ToString
                End If

            ' CLng rounds the value to a whole number, and the filter compares the column
            ' converted to Int64. For example, 3.7 gives "CONVERT(col,'System.Int64') = 4".
            Case "Double", "Single", "Decimal"
                sWhere = "CONVERT(" & agrupacion.Nombre & ",'System.Int64') = " & CLng(valor).ToString
                If agrupacion.NumerosPuntuados Then
                    sTexto = sTexto & Format(valor, "#,##0")
                Else
                    sTexto = sTexto & CLng(valor).ToString
                End If

            Case "Boolean"
                ' En el caso de valores lógicos busca con (1=1) o (1=0)
                If CBool(valor) Then
                    sWhere = agrupacion.Nombre & " = (1=1)"
                Else
                    sWhere = agrupacion.Nombre & " = (1=0)"
                End If
                If CBool(valor) Then
                    sTexto = sTexto & My.Resources.Cierto
                Else
                    sTexto = sTexto & My.Resources.Falso
                End If

            Case Else
                'String y el resto de tipos, formateados a String
                valor = ESN(valor, "").ToString
                ' Single quotes in the value are doubled, so O'Neil becomes 'O''Neil' inside the
                ' filter string.
                sWhere = agrupacion.Nombre & " = '" & valor.ToString.Replace("'", "''") & "'"
                sTexto = sTexto & valor.ToString

        End Select
    End Sub

    ' Busca en los dominios y crea el texto asociado en funciòn de dominio
    Private Shared Sub RellenaTextoValorDominios(ByVal valor As Object, ByVal agrupacion As Rejilla.IColumna, ByRef sWhere As String, ByRef sTexto As String)
        ' The description source is chosen in this order: the DataSource table, then Items holding
        ' KeyValuePair(Of Decimal, String), then Items holding KeyValuePair(Of Integer, String).
        If Not agrupacion.DataSource Is Nothing Then

            For Each row As DataRow In agrupacion.DataSource.Rows
                ' Rows match by the ToString of the value, and only the first match is used. When
                ' nothing matches, sWhere keeps the caller's value and sTexto holds only the
                ' header.
                If row(agrupacion.ValueMember).ToString = valor.ToString Then
                    ' The type of the ValueMember column, not that of the value, decides which
                    ' filter form is written.
                    Select Case agrupacion.DataSource.Columns(agrupacion.ValueMember).DataType.Name
                        Case "Int32", "Int64", "Integer", "Long", "Short"
                            sWhere = agrupacion.Nombre & " = " & valor.ToString
                            sTexto = sTexto & row.Item(agrupacion.DisplayMember).ToString
                        Case "Double", "Single", "Decimal"
                            sWhere = "CONVERT (" & agrupacion.Nombre & ",'System.Int64') = " & CLng(valor).ToString
                            sTexto = sTexto & row.Item(agrupacion.DisplayMember).ToString
                        Case Else
                            valor = ESN(valor, "").ToString
                            sWhere = agrupacion.Nombre & " = '" & valor.ToString.Replace("'", "''") & "'"
                            sTexto = sTexto & row.Item(agrupacion.DisplayMember).ToString
                    End Select
                    Exit For
                End If
            Next
        ElseIf agrupacion.Items.Count > 0 AndAlso TypeOf agrupacion.Items(0) Is System.Collections.Generic.KeyValuePair(Of Decimal, String) Then

            ' The first item's type picks the pair type. Every item must be that pair type, or the
            ' For Each conversion throws.
            For Each key As System.Collections.Generic.KeyValuePair(Of Decimal, String) In agrupacion.Items
                If RellenaWhereYTexto(valor, agrupacion, sWhere, sTexto, key.Key, key.Value) Then
                    Exit For
                End If
            Next
        ElseIf agrupacion.Items.Count > 0 AndAlso TypeOf agrupacion.Items(0) Is System.Collections.Generic.KeyValuePair(Of Integer, String) Then

            For Each key As System.Collections.Generic.KeyValuePair(Of Integer, String) In agrupacion.Items
                If RellenaWhereYTexto(valor, agrupacion, sWhere, sTexto, key.Key, key.Value) Then
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the key's text equals the value's text. In that case it writes sWhere
    ''' and sTexto, and the caller stops searching.
    ''' </summary>
    Private Shared Function RellenaWhereYTexto(ByVal valor As Object, ByVal agrupacion As Rejilla.IColumna, ByRef sWhere As String, ByRef sTexto As String, ByVal dictKey As Object, ByVal dictValue As Object) As Boolean
        If dictKey.ToString = valor.ToString Then
            ' The key's runtime type decides the form, so Decimal keys always produce the CONVERT
            ' to Int64 filter.
            Select Case dictKey.GetType.Name
                Case "Int32", "Int64", "Integer", "Long", "Short"
                    sWhere = agrupacion.Nombre & " = " & valor.ToString
                    sTexto = sTexto & dictValue.ToString
                Case "Double", "Single", "Decimal"
                    sWhere = "CONVERT (" & agrupacion.Nombre & ",'System.Int64') = " & CLng(valor).ToString
                    sTexto = sTexto & dictValue.ToString
                Case Else
                    valor = ESN(valor, "").ToString
                    sWhere = agrupacion.Nombre & " = '" & valor.ToString.Replace("'", "''") & "'"
                    sTexto = sTexto & dictValue.ToString
            End Select
            Return True
        Else
            Return False
        End If
    End Function

    ' Compara valores de una columna
    Friend Shared Function CompararValores(ByVal valor1 As Object, ByVal valor2 As Object, ByVal tipoDatos As Type) As Boolean
        ' Two nulls are equal; a null and a non-null are not.
        If valor1 Is DBNull.Value Then
            Return valor2 Is DBNull.Value
        ElseIf valor2 Is DBNull.Value Then
            Return False
        End If

        Select Case tipoDatos.Name
            Case "Date", "DateTime"
                ' Dates compare by their short date text in the current culture, so two times on
                ' the same day are equal.
                Return CDate(valor1).ToShortDateString = CDate(valor2).ToShortDateString
            Case "Int32", "Int64", "Integer", "Long", "Short", "Double", "Single", "Decimal"
                ' Numbers compare by their floor: 3.2 and 3.9 are equal, while -0.5 and 0 are not
                ' (-1 against 0).
                Return Math.Floor(CDbl(valor1)) = Math.Floor(CDbl(valor2))
            Case Else
                'String y el resto de tipos, formateados a String
                Return valor1.ToString = valor2.ToString
        End Select


    End Function

    ' Compara dos filas
    Friend Shared Function FilasIguales(ByVal fila1 As DataRow, ByVal fila2 As DataRow) As Boolean
        ' Rows with different column counts are never equal. Otherwise columns are matched by
        ' position, not by name.
        If fila1.ItemArray.Length <> fila2.ItemArray.Length Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To fila1.ItemArray.Length - 1
            ' Solo se comparan las columnas de datos
            If Not (fila1.Table.Columns(i).ReadOnly) Then
                If fila1.IsNull(i) AndAlso Not fila2.IsNull(i) Then
                    Return False
                ElseIf Not fila1.IsNull(i) AndAlso fila2.IsNull(i) Then
                    Return False
                ElseIf Not (fila1.IsNull(i) AndAlso fila2.IsNull(i)) Then
                    ' Equals on boxed values checks the type as well, so Integer 1 and Long 1
                    ' count as different.
                    If Not fila1(i).Equals(fila2(i)) Then
                        Return False
                    End If
                End If
            End If
        Next

        Return True
    End Function

    ' Fusiona las filas multiples para establecer los elemntos comunes
    ' Forma una fila con los campos homogéneos, con los campos no homogéneos
    ' les pone el valor Nothing, y los que sean de tipo fecha los marca como null
    Friend Shared Function FusionarFilasMultiples(ByVal filas() As DataRow, ByVal tabla As DataTable) As DataRow
        ' Builds a detached row holding the values shared by all of filas. Each column either
        ' takes the common value or is left unset.
        Dim fila As DataRow
        Dim bHayDiferencias As Boolean
        Dim objAux As Object

        ' The new row is not added to tabla; the caller decides what to do with it.
        fila = tabla.NewRow()

        For Each columna As DataColumn In tabla.Columns
            bHayDiferencias = False
            objAux = Nothing

            For Each filaDatos As DataRow In filas
                ' DBNull is not Nothing, so the first row's value is captured even when it is
                ' null.
                If objAux Is Nothing Then
                    objAux = filaDatos(columna.ColumnName)
                ElseIf CStr(ESN(objAux, "")) <> CStr(ESN(filaDatos(columna.ColumnName), "")) Then
                    bHayDiferencias = True
                    Exit For
                End If
            Next

            If Not bHayDiferencias Then
                fila.Item(columna.ColumnName) = objAux
            Else
                ' La variable es null en las fechas
                If columna.DataType Is GetType(System.DateTime) Then
                    ' A differing DateTime column is set to null. Any other differing column keeps
                    ' the default that NewRow gave it.
                    fila.Item(columna.ColumnName) = DBNull.Value
                End If
            End If
        Next

        Return fila
    End Function

    ' Crea la cadena con el identificador de la fila
    Friend Shared Function IdentificadorFila(ByVal grp As Control, ByVal fila As DataRow) As String
        ' Builds one line per primary key column, such as " Campo: value", using the editing
        ' control bound to that column. Columns without a bound control are skipped.
        Dim tabla As DataTable = fila.Table
        Dim texto As String = String.Empty
        Dim ctl As TextBoxes.TextoBase

        For Each columna As DataColumn In tabla.PrimaryKey
            ' Takes the first TextoBase found depth-first under grp whose NombresColumnas include
            ' the column.
            ctl = ObtenerControlColumna(grp.Controls, columna)

            If Not ctl Is Nothing Then
                texto = texto & " " & ctl.NombreCampo & ": "
                If TypeOf ctl Is TextBoxes.TextoComboBox Then
                    ' Combos show their displayed text and check boxes show SI or NO, rather than
                    ' the stored value.
                    texto = texto & CType(ctl, TextBoxes.TextoComboBox).DisplayedText
                ElseIf TypeOf ctl Is TextBoxes.TextoCheckBox Then
                    If CType(ctl, TextBoxes.TextoCheckBox).Checked = CheckState.Checked Then
                        texto = texto & "SI"
                    Else
                        texto = texto & "NO"
                    End If
                Else
                    ' Any other TextoBase is read through its UserControl Text.
                    texto = texto & CType(ctl, UserControl).Text
                End If
                texto = texto & ControlChars.NewLine
            End If
        Next

        Return texto
    End Function

    ''' <summary>
    ''' Depth-first search that returns the first TextoBase listing columna's name among its
    ''' NombresColumnas, or Nothing.
    ''' </summary>
    Private Shared Function ObtenerControlColumna(ByVal ctls As Control.ControlCollection, ByVal columna As DataColumn) As TextBoxes.TextoBase

        For Each ctl As Control In ctls
            If TypeOf ctl Is TextBoxes.TextoBase Then
                With CType(ctl, TextBoxes.TextoBase)
                    For Each nombreColumna As String In .NombresColumnas
                        If nombreColumna = columna.ColumnName Then
                            Return CType(ctl, TextBoxes.TextoBase)
                        End If
                    Next
                End With
            End If

            ' Children are searched even when ctl is a TextoBase that did not match.
            Dim ctlInterno As TextBoxes.TextoBase = ObtenerControlColumna(ctl.Controls, columna)
            If Not ctlInterno Is Nothing Then
                Return ctlInterno
            End If
        Next

        Return Nothing
    End Function

    ' Dada una fila, devuelve sus Keys
    Friend Shared Function ObtenerKeys(ByVal fila As DataRow) As Object()
        ' Returns the row's primary key values in PrimaryKey order; a table without a key gives an
        ' empty array.
        Dim pos As Integer = 0
        Dim keys(fila.Table.PrimaryKey.Length - 1) As Object

        For Each col As DataColumn In fila.Table.PrimaryKey
            keys(pos) = fila.Item(col.ColumnName)
            pos = pos + 1
        Next
        Return keys

    End Function

#End Region

#Region " Dígito de control "

    ''' <summary>
    ''' Checks a nine-character code by its first character. A to H, P, Q and S run the checksum.
    ''' Any other first character from J upward only needs digits after it. Anything below A, such
    ''' as a digit, is checked as a NIF.
    ''' </summary>
    Public Shared Function ComprovarCIF(ByVal codi As String) As Boolean
        If codi.Length <> 9 Then
            Return False
        End If

        If (codi(0) >= "A" AndAlso codi(0) <= "H") OrElse _
            codi(0) = "P" OrElse _
            codi(0) = "Q" OrElse _
            codi(0) = "S" Then

            For i As Integer = 1 To 7
                If Not IsNumeric(codi(i)) Then
                    Return False
                End If
            Next

            ' For these types the last character must be a letter from A to J or a digit.
            If codi(8) < "A" OrElse codi(8) > "J" Then
                If Not IsNumeric(codi(8)) Then
                    Return False
                End If
            End If

            Dim temp As Integer = 0
            ' Digits in odd positions (1, 3, 5, 7) are doubled and reduced by 9 when above 9;
            ' those in even positions are added as they are. For 1234567 the terms are 2, 2, 6, 4,
            ' 1, 6 and 5, so temp is 26.
            For i As Integer = 1 To 7
                Dim currentDigit As Integer = CInt(codi(i).ToString)
                If i Mod 2 = 0 Then
                    temp = temp + currentDigit
                Else
                    currentDigit = currentDigit * 2
                    If currentDigit > 9 Then
                        currentDigit = currentDigit - 9
                    End If
                    temp = temp + currentDigit
                End If
            Next
            ' Mod binds tighter than minus, so this is 10 - (temp Mod 10). With 26 it gives 4, and
            ' a result of 10 becomes 0. DigitsA(4) is "D", so A1234567D passes.
            Dim digitoControl1 As Integer = 10 - temp Mod 10
            If digitoControl1 = 10 Then
                digitoControl1 = 0
            End If

            ' P, Q and S accept only the letter form. The other types also accept the digit
            ' itself, so A12345674 passes as well.
            If codi(0) = "P" OrElse _
                codi(0) = "Q" OrElse _
                codi(0) = "S" Then

                If codi(8) = Util.DigitsA(digitoControl1) Then
                    Return True
                Else
                    Return False
                End If
            Else
                If codi(8) = Util.DigitsA(digitoControl1) OrElse (IsNumeric(codi(8)) AndAlso CInt(codi(8).ToString) = digitoControl1) Then
                    Return True
                Else
                    Return False
                End If
            End If
        ElseIf codi(0) >= "J" Then
            ' Codes in this branch only need digits after the first character; no checksum is
            ' computed.
            For i As Integer = 1 To codi.Length - 1
                If Not IsNumeric(codi(i)) Then
                    Return False
                End If
            Next
            Return True
        Else
            Return ComprovarNIF(codi)
        End If
    End Function

    ''' <summary>
    ''' Takes the eight characters without the control character and returns it, or "" for bad
    ''' input. For A to H, P, Q and S the result is always the DigitsA letter, even though
    ''' ComprovarCIF also accepts a digit for A to H.
    ''' </summary>
    Public Shared Function DonaCaracterControlCIF(ByVal codi As String) As String

        If codi.Length <> 8 Then
            Return ""
        End If

        If (codi(0) >= "A" AndAlso codi(0) <= "H") OrElse _
            codi(0) = "P" OrElse _
            codi(0) = "Q" OrElse _
            codi(0) = "S" Then
            For i As Integer = 1 To 7
                If Not IsNumeric(codi(i)) Then
                    Return ""
                End If
            Next

            Dim temp As Integer = 0
            For i As Integer = 1 To 7
                Dim currentDigit As Integer = CInt(codi(i).ToString)
                If i Mod 2 = 0 Then
                    temp = temp + currentDigit
                Else
                    currentDigit = currentDigit * 2
                    If currentDigit > 9 Then
                        currentDigit = currentDigit - 9
                    End If
                    temp = temp + currentDigit
                End If

            Next
            Dim digitoControl1 As Integer = 10 - temp Mod 10
            If digitoControl1 = 10 Then
                digitoControl1 = 0
            End If

            ' For 1234567 this returns "D", as traced in ComprovarCIF.
            Return Util.DigitsA(digitoControl1)
        Else
            Return DonaCaracterControlNIF(codi)
        End If
    End Function

    ''' <summary>
    ''' The leading letter only has to be non-numeric; Y and Z stand for a leading 1 and 2 of the
    ''' number, as in Y1234567X, and any other letter for none. All zeros are rejected.
    ''' </summary>
    Public Shared Function ComprovarNIE(ByVal codi As String) As Boolean
        If codi.Length <> 9 Then
            Return False
        End If

        For i As Integer = 1 To 7
            If Not IsNumeric(codi(i)) Then
                Return False
            End If
        Next
        ' Both the first and the last character must be non-numeric.
        If IsNumeric((codi(0))) OrElse IsNumeric(codi(8)) Then
            Return False
        End If

        Dim l1 As Integer = CInt(codi.Substring(1, 7))

        If l1 = 0 Then
            Return False
        End If
        ' For X1234567, l1 stays 1234567. 1234567 Mod 23 is 19, and DigitsB(19) is "L", so
        ' X1234567L passes.
        l1 += 10000000 * Math.Max(0, "XYZ".IndexOf(codi(0)))

        Dim posControl As Integer = l1 Mod 23
        Dim digitoControl As String = Util.DigitsB(posControl)

        If codi(8) = digitoControl Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same computation as ComprovarNIE on the eight characters before the control letter,
    ''' returning the letter or "" for bad input.
    ''' </summary>
    Public Shared Function DonaCaracterControlNIE(ByVal codi As String) As String
        If codi.Length <> 8 Then
            Return ""
        End If

        For i As Integer = 1 To 7
            If Not IsNumeric(codi(i)) Then
                Return ""
            End If
        Next
        If IsNumeric((codi(0))) Then
            Return ""
        End If

        Dim l1 As Integer = CInt(codi.Substring(1, 7))
        If l1 = 0 Then
            Return ""
        End If
        l1 += 10000000 * Math.Max(0, "XYZ".IndexOf(codi(0)))

        Dim posControl As Integer = l1 Mod 23
        Return Util.DigitsB(posControl)
    End Function

    ''' <summary>
    ''' Eight digits followed by a non-digit. 12345678 Mod 23 is 14, and DigitsB(14) is "Z", so
    ''' 12345678Z passes.
    ''' </summary>
    Public Shared Function ComprovarNIF(ByVal codi As String) As Boolean
        If codi.Length <> 9 Then
            Return False
        End If

        For i As Integer = 0 To 7
            If Not IsNumeric(codi(i)) Then
                Return False
            End If
        Next
        If IsNumeric((codi(8))) Then
            Return False
        End If

        Dim l1 As Integer = CInt(codi.Substring(0, 8))

        If l1 = 0 Then
            Return False
        End If

        Dim posControl As Integer = l1 Mod 23
        Dim digitoControl As String = Util.DigitsB(posControl)

        If codi(8) = digitoControl Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function DonaCaracterControlNIF(ByVal codi As String) As String
        If codi.Length <> 8 Then
            Return ""
        End If
        ' IsNumeric checks the whole string at once rather than each character.
        If Not IsNumeric(codi) Then
            Return ""
        End If

        Dim l1 As Integer = CInt(codi)

        If l1 = 0 Then
            Return ""
        End If

        Dim posControl As Integer = l1 Mod 23
        Return Util.DigitsB(posControl)
    End Function

#End Region

#Region " Ayuda "

    ''' <summary>
    ''' A grid inside a RejillaGrupo hands help to that group in consultation mode, so both share
    ''' one help topic.
    ''' </summary>
    Friend Shared Sub FuncAyuda(ByVal rj As Rejilla.Rejilla)
        If Not rj.Parent Is Nothing AndAlso TypeOf rj.Parent.Parent Is RejillaDetalle.RejillaGrupo Then
            FuncAyuda(CType(rj.Parent.Parent, RejillaDetalle.RejillaGrupo), True)
            Return
        End If

        ' Holding Ctrl+Alt+Shift opens the help document editor instead of showing help.
        If My.Computer.Keyboard.AltKeyDown AndAlso _
           My.Computer.Keyboard.CtrlKeyDown AndAlso _
           My.Computer.Keyboard.ShiftKeyDown Then
            EditarAyuda(rj)
        Else
            MostrarAyuda(rj, Util.ObtnerIDControl(rj))
        End If
    End Sub

    ''' <summary>
    ''' The topic key is the group's ID with ".consulta" or ".edicio" appended, depending on the
    ''' mode.
    ''' </summary>
    Friend Shared Sub FuncAyuda(ByVal rg As RejillaDetalle.RejillaGrupo, ByVal modoConsulta As Boolean)
        If My.Computer.Keyboard.AltKeyDown AndAlso _
           My.Computer.Keyboard.CtrlKeyDown AndAlso _
           My.Computer.Keyboard.ShiftKeyDown Then
            EditarAyuda(rg)
        Else
            Dim cod As String = Util.ObtnerIDControl(rg)
            If modoConsulta Then
                cod = cod & ".consulta"
            Else
                cod = cod & ".edicio"
            End If
            MostrarAyuda(rg, cod)
        End If
    End Sub
    Public Shared Sub FuncAyuda(ByVal frm As Formulario.Formulario)
        If My.Computer.Keyboard.AltKeyDown AndAlso _
           My.Computer.Keyboard.CtrlKeyDown AndAlso _
           My.Computer.Keyboard.ShiftKeyDown Then
            ' With the key combination held, this shows the form's help ID in an editable box so
            ' it can be read or copied. The entered text is discarded.
            InputBox("Nombre del control", "Ayuda", Util.ObtnerIDControl(frm))
        Else
            MostrarAyuda(frm, Util.ObtnerIDControl(frm))
        End If
    End Sub

    Public Shared Sub MostrarAyuda(ByVal parent As Control, ByVal clave As String)
        ' The keyword comes from the TOC file, and it is "" when the key is not found there.
        Help.ShowHelp(parent, Util.DameFicheroAyuda(), Util.DamePalabraClaveTOC(clave))
    End Sub

    ''' <summary>
    ''' Hashes the control's full dotted path with SHA1, then prefixes the parent's name and the
    ''' control's own name, as in "Form1.Grid1.&lt;hash&gt;". The path is encoded as ASCII, so any
    ''' non-ASCII character becomes '?' before hashing.
    ''' </summary>
    Public Shared Function ObtnerIDControl(ByVal ctrl As Control) As String
        Dim cad As String = Util.DameIDControl(ctrl)
        Dim utf8 As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding
        Dim memStream As System.IO.MemoryStream = New System.IO.MemoryStream(utf8.GetBytes(cad))
        Dim sha1 As System.Security.Cryptography.SHA1 = System.Security.Cryptography.SHA1.Create
        If ctrl.Parent Is Nothing Then
            ' "/" in Base64 is replaced by "X" because EditarAyuda uses this ID as a file name.
            Return ctrl.Name + "." + Convert.ToBase64String(sha1.ComputeHash(memStream)).Replace("/", "X")
        Else
            Return ctrl.Parent.Name + "." + ctrl.Name + "." + Convert.ToBase64String(sha1.ComputeHash(memStream)).Replace("/", "X")
        End If
    End Function

    Private Shared Sub EditarAyuda(ByVal rg As RejillaDetalle.RejillaGrupo)
        Dim cod As String = Util.ObtnerIDControl(rg)
        ' The help document lives at the configured help directory plus the ID and ".xml". The
        ' form is disposed once MostrarDocAyuda returns.
        Dim fr As Ayuda.FrmDocAyuda = New Ayuda.FrmDocAyuda(Util.DameDirectorioAyuda() + cod + ".xml")
        fr.MostrarDocAyuda(rg, rg)
        fr.Dispose()
    End Sub

    Private Shared Sub EditarAyuda(ByVal rj As Rejilla.Rejilla)
        Dim cod As String = Util.ObtnerIDControl(rj)
        Dim fr As Ayuda.FrmDocAyuda = New Ayuda.FrmDocAyuda(Util.DameDirectorioAyuda() + cod + ".xml")
        fr.MostrarDocAyuda(rj, rj)
        fr.Dispose()
    End Sub

    Private Shared Function DameDirectorioAyuda() As String
        ' The three help settings must exist in appSettings; a missing key throws
        ' ApplicationException when help is first requested.
        If System.Configuration.ConfigurationManager.AppSettings("DirectorioAyuda") Is Nothing Then
            Throw New ApplicationException("No se ha definido el directori de ayuda en el app.config.")
        Else
            Return System.Configuration.ConfigurationManager.AppSettings("DirectorioAyuda")
        End If
    End Function

    Private Shared Function DameFicheroAyuda() As String
        If System.Configuration.ConfigurationManager.AppSettings("FicheroAyuda") Is Nothing Then
            Throw New ApplicationException("No se ha definido el fichero de ayuda en el app.config.")
        Else
            Return System.Configuration.ConfigurationManager.AppSettings("FicheroAyuda")
        End If
    End Function

    Private Shared Function DameFicheroAyudaTOC() As String
        If System.Configuration.ConfigurationManager.AppSettings("FicheroAyudaTOC") Is Nothing Then
            Throw New ApplicationException("No se ha definido el fichero de ayuda TOC en el app.config.")
        Else
            Return System.Configuration.ConfigurationManager.AppSettings("FicheroAyudaTOC")
        End If
    End Function

    Private Shared Function DameIDControl(ByVal ctl As Control) As String
        ' A PanelDetalle is replaced by its RejillaGrupo, found either through a FormDetalle
        ' parent or two levels up. The panel therefore gets the same ID as its group.
        If TypeOf ctl Is RejillaDetalle.PanelDetalle Then
            If Not ctl.Parent Is Nothing AndAlso TypeOf ctl.Parent Is RejillaDetalle.FormDetalle Then
                ctl = CType(ctl.Parent, RejillaDetalle.FormDetalle).RejillaGrupo
            ElseIf Not ctl.Parent Is Nothing AndAlso TypeOf ctl.Parent.Parent Is RejillaDetalle.RejillaGrupo Then
                ctl = CType(ctl.Parent.Parent, RejillaDetalle.RejillaGrupo)
            End If
        End If
        ' The path is built from the root down, as in "Form1.Panel1.Grid1".
        If ctl.Parent Is Nothing Then
            Return ctl.Name
        Else
            Return Util.DameIDControl(ctl.Parent) + "." + ctl.Name
        End If
    End Function

    Private Shared Function DamePalabraClaveTOC(ByVal nombreControl As String) As String
        ' The whole TOC file is read again on every help request.
        Dim toc As String = My.Computer.FileSystem.ReadAllText(Util.DameFicheroAyudaTOC())

        nombreControl = nombreControl & ".htm"


        ' pos is -1 when the name is missing. The backward scan then never runs and the function
        ' returns "".
        Dim pos As Integer = toc.IndexOf(nombreControl)
        Dim i As Integer = pos

        ' Scans back from the match to the nearest "=". Indexes 0 and 1 are never checked.
        While i > 1
            If toc(i) = "=" Then
                Exit While
            End If
            i = i - 1
        End While
        If i > 1 Then
            ' Skips the "=" and the character after it. For a TOC entry ="ayuda/X.htm" this
            ' returns ayuda/X.htm.
            i = i + 2
            Return toc.Substring(i, pos - i) & nombreControl
        Else
            Return ""
        End If
    End Function
#End Region

End Class
