' Helpers for grouped detail grids and the DataSets behind them. HayCambios walks a control tree
' looking for edited text boxes or grids whose data has changes, and CrearFilaFicticia builds a
' placeholder row after building placeholders for its parent tables. The synchronization routines
' link tables of a copy DataSet to the same-named tables of the original through the extended
' properties TablaOriginal, ListaTablasCopia and HANDLER. They also attach Tabla_RowChanged, so a
' row committed on either side is copied, with its parent rows, to the other side.
' DesvincularExtendedPropertiesYHandlers reverses what was registered for a given grid.
Imports System.Runtime.InteropServices

Namespace RejillaDetalle
Public Class UtilsRjG
    ''' <summary>
    ''' Depth-first search that stops at the first change it finds. A TextoBase is compared column
    ''' by column between its original and current value, a RejillaGrupo defers to its DataSet's
    ''' HasChanges, and any other control is searched through its own children. A control with no
    ''' children yields False.
    ''' </summary>
    Friend Shared Function HayCambios(ByVal ctl As Control) As Boolean
        For Each ctlHijo As Control In ctl.Controls
            If TypeOf ctlHijo Is TextBoxes.TextoBase Then
                Dim textCtrl As TextBoxes.TextoBase = CType(ctlHijo, TextBoxes.TextoBase)
                For Each col As String In textCtrl.NombresColumnas
                    If textCtrl.ValorOriginal(col) <> textCtrl(col) Then
                        Return True
                    End If
                Next
            ElseIf TypeOf ctlHijo Is RejillaGrupo Then
                If CType(ctlHijo, RejillaGrupo).DataSource.HasChanges Then
                    Return True
                End If
            Else
                If HayCambios(ctlHijo) Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Builds a row for nombreTabla that gives every non-null column a default value, or returns
    ''' the existing row that Util.BuscarFilaEnTabla matches to it.
    ''' </summary>
    Friend Shared Function CrearFilaFicticia(ByVal ds As DataSet, _
        ByVal nombreTabla As String) As DataRow
        Dim dt As DataTable = ds.Tables(nombreTabla)

        ' Recursion climbs the parent relations before this table's row is built, so in a chain of
        ' tables the topmost ancestor gets its placeholder first and each child's comes after its
        ' parent's.
        For Each dr As DataRelation In dt.ParentRelations
            ' The returned parent row is not used; the call exists for its side effect of making
            ' sure a parent row is present. A relation of the table to itself is skipped.
            If dr.ParentTable IsNot dt Then CrearFilaFicticia(ds, dr.ParentTable.TableName)
        Next

        Dim fFicticia As DataRow = dt.NewRow
        For Each dc As DataColumn In dt.Columns
            ' Only non-nullable columns are filled; nullable ones keep what NewRow gave them.
            ' Example: a non-null Int32 Id and a non-null String Nombre give Id = 0 and Nombre =
            ' "".
            If dc.AllowDBNull = False Then
                Select Case dc.DataType.Name
                    Case "Date", "DateTime"
                        fFicticia.Item(dc) = Date.MinValue
                    Case "Int32", "Int64", "Int16", "Byte", "Integer", "Long", "Short", "Double", "Single", "Decimal"
                        fFicticia.Item(dc) = 0
                    Case "String"
                        fFicticia.Item(dc) = ""
                    Case "Boolean"
                        fFicticia.Item(dc) = False
                    ' Any other type on a non-null column, such as Guid, raises an exception, so
                    ' such tables cannot get a placeholder row.
                    Case Else
                        Throw New Exception(dc.DataType.Name & " no determinado en la función Util.CrearFilaFicticia")
                End Select
            End If
        Next

        Dim clave As DataRow = Util.BuscarFilaEnTabla(fFicticia, dt)
        ' With no matching row, the new one is added and committed, which leaves it Unchanged so
        ' it does not show as a pending change. AcceptChanges also raises RowChanged with the
        ' Commit action, and that reaches Tabla_RowChanged if the table is linked.
        If clave Is Nothing Then
            dt.Rows.Add(fFicticia)
            fFicticia.AcceptChanges()
            Return fFicticia
        End If

        Return clave
    End Function


    '*******************************************************************************************
    '   Funciones NUEVAS ( para mantener la sincronia entre dataseett de los IGridDetalleHijos y sus Padres
    '*******************************************************************************************
    '   AgregarSincronizacionTablasPadreHija: Manda a sincronizar los padres del GestionTablas hijo.
    '   Se utiliza para el traspaso de filas con mantenimiento de padres.
    Friend Shared Sub AgregarSincronizacionTablasPadreHija(ByVal iGTInicial As IControlDatosHijo, _
                ByVal dsCopia As DataSet, _
                ByVal GTHijo As IControlDatosHijo)

        ' Este jerarquia iGT solo se tiene en cuenta cuando se llama recuriscamente.
        ' Si no tendria que ser el mismo iGtOriagen y IGtHijo
        If TypeOf GTHijo Is IPadreable Then
            ' Descendant controls are handled first, so every level of the hierarchy registers its
            ' tables under the same iGTInicial.
            For Each iGT As IControlDatosHijo In CType(GTHijo, IPadreable).DameControlesDatosHijos
                AgregarSincronizacionTablasPadreHija(iGTInicial, dsCopia, iGT)
            Next
        End If

        ' The relation named by DameRelacionPrincipal is left out. For every other parent relation
        ' of the DataMember table, the parent table and its ancestors are linked to the original
        ' DataSet.
        Dim relPr As String = GTHijo.GestionTabla.DameRelacionPrincipal
        Dim TablaPadrePrincipal As String = dsCopia.Tables(GTHijo.GestionTabla.DataMember).ParentRelations(relPr).ParentTable.TableName

        For Each dr As DataRelation In dsCopia.Tables(GTHijo.GestionTabla.DataMember).ParentRelations
            If relPr <> dr.RelationName Then
                AgregarSincronizacionTablasPadre(iGTInicial, dsCopia, dr.ParentTable.TableName)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Links dsCopia's nombreTabla to the same-named table of iGTInicial's DataSet, after linking
    ''' all of its parent tables first. A copy table that already holds TablaOriginal is skipped, so
    ''' a table reached through several relations is registered once.
    ''' </summary>
    Private Shared Sub AgregarSincronizacionTablasPadre(ByVal iGTInicial As IControlDatosHijo, _
                ByVal dsCopia As DataSet, _
                ByVal nombreTabla As String)

        For Each dr As DataRelation In dsCopia.Tables(nombreTabla).ParentRelations()
            If dr.ParentTable IsNot dr.ChildTable Then AgregarSincronizacionTablasPadre(iGTInicial, dsCopia, dr.ParentTable.TableName)
        Next

        If Not dsCopia.Tables(nombreTabla).ExtendedProperties.ContainsKey("TablaOriginal") Then
            Dim dsOriginal As DataSet = iGTInicial.GestionTabla.DataSource

            dsCopia.Tables(nombreTabla).ExtendedProperties.Add("TablaOriginal", dsOriginal.Tables(nombreTabla))
            ' HANDLER marks that Tabla_RowChanged is attached, which keeps it from being attached
            ' twice; finding the mark already set on a table that has no TablaOriginal raises an
            ' exception.
            If Not dsCopia.Tables(nombreTabla).ExtendedProperties.ContainsKey("HANDLER") Then
                dsCopia.Tables(nombreTabla).ExtendedProperties.Add("HANDLER", 0)
                AddHandler dsCopia.Tables(nombreTabla).RowChanged, AddressOf Tabla_RowChanged
            Else
                Throw New Exception("Hi ha un HANDLER 1")
            End If


            Dim lista As List(Of EstructTablaCopia)
            ' The first copy registered for an original table creates its list. The original gets
            ' the handler only if it is not itself a copy, because a copy table already has one
            ' attached.
            If Not dsOriginal.Tables(nombreTabla).ExtendedProperties.ContainsKey("ListaTablasCopia") Then
                lista = New List(Of EstructTablaCopia)
                dsOriginal.Tables(nombreTabla).ExtendedProperties.Add("ListaTablasCopia", lista)
                If Not dsOriginal.Tables(nombreTabla).ExtendedProperties.ContainsKey("TablaOriginal") Then
                    If Not dsOriginal.Tables(nombreTabla).ExtendedProperties.ContainsKey("HANDLER") Then
                        dsOriginal.Tables(nombreTabla).ExtendedProperties.Add("HANDLER", 0)
                        AddHandler dsOriginal.Tables(nombreTabla).RowChanged, AddressOf Tabla_RowChanged
                    Else
                        Throw New Exception("Hi ha un HANDLER 2")
                    End If
                End If
            Else
                lista = CType(dsOriginal.Tables(nombreTabla).ExtendedProperties("ListaTablasCopia"), List(Of EstructTablaCopia))
            End If
            ' Each entry records which grid made the link, so that
            ' DesvincularExtendedPropertiesYHandlers removes only that grid's entries.
            Dim estructura As EstructTablaCopia
            estructura.IGTOrigen = iGTInicial
            estructura.TablaCopia = dsCopia.Tables(nombreTabla)
            lista.Add(estructura)

        End If

    End Sub

    ''' <summary>
    ''' For each table of rjgInicial.DataSource that holds a ListaTablasCopia, detaches the handler
    ''' and TablaOriginal from each copy this grid registered. Once no copies remain, it drops the
    ''' list and the table's own handler.
    ''' </summary>
    Friend Shared Sub DesvincularExtendedPropertiesYHandlers(ByVal rjgInicial As RejillaGrupo)

        For Each tb As DataTable In rjgInicial.DataSource.Tables
            If tb.ExtendedProperties.ContainsKey("ListaTablasCopia") Then
                Dim lista As List(Of EstructTablaCopia) = CType(tb.ExtendedProperties("ListaTablasCopia"), List(Of EstructTablaCopia))

                ' Walks backwards so that removing an entry does not shift the entries still to be
                ' visited.
                For index As Integer = lista.Count - 1 To 0 Step -1
                    ' The With target is a copy of the structure, so its fields stay usable after
                    ' the entry is removed from the list.
                    With lista.Item(index)
                        If .IGTOrigen Is rjgInicial Then
                            RemoveHandler .TablaCopia.RowChanged, AddressOf Tabla_RowChanged
                            .TablaCopia.ExtendedProperties.Remove("TablaOriginal")
                            lista.Remove(lista.Item(index))
                            If .TablaCopia.ExtendedProperties.ContainsKey("HANDLER") Then
                                .TablaCopia.ExtendedProperties.Remove("HANDLER")
                            Else
                                Throw New Exception("No hi ha handler 2")
                            End If
                        End If
                    End With
                Next

                If lista.Count = 0 Then
                    tb.ExtendedProperties.Remove("ListaTablasCopia")
                End If

                ' The table keeps its handler while it is itself a copy of another table or still
                ' has copies from other grids.
                If Not tb.ExtendedProperties.ContainsKey("TablaOriginal") Then
                    If lista.Count = 0 Then
                        RemoveHandler tb.RowChanged, AddressOf Tabla_RowChanged
                        If tb.ExtendedProperties.ContainsKey("HANDLER") Then
                            tb.ExtendedProperties.Remove("HANDLER")
                        Else
                            Throw New Exception("No hi ha handler 1")
                        End If
                    End If
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs for every row event but acts only on Commit, that is after AcceptChanges. A committed
    ''' row in a copy table is pushed to the original DataSet, and a committed row in an original
    ''' table is pushed to each of its copies; in both cases its parent rows go too.
    ''' </summary>
    Private Shared Sub Tabla_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        If e.Action = DataRowAction.Commit Then
            If e.Row.Table.ExtendedProperties.ContainsKey("TablaOriginal") Then
                Dim dsOriginal As DataSet = CType(e.Row.Table.ExtendedProperties("TablaOriginal"), DataTable).DataSet
                AgregarFilaYPadres(dsOriginal, e.Row)
            End If

            If e.Row.Table.ExtendedProperties.ContainsKey("ListaTablasCopia") Then
                Dim lista As List(Of EstructTablaCopia) = CType(e.Row.Table.ExtendedProperties("ListaTablasCopia"), List(Of EstructTablaCopia))
                For Each item As EstructTablaCopia In lista
                    AgregarFilaYPadres(item.TablaCopia.DataSet, e.Row)
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies filaACopiar into the same-named table of dsCopia through Util.SincronizarFila, after
    ''' doing the same for each parent row that exists, so parents are present before the child.
    ''' Relations come from dsCopia's table but are looked up by name on the source row, so both
    ''' DataSets need the same relation names.
    ''' </summary>
    Friend Shared Function AgregarFilaYPadres(ByVal dsCopia As DataSet, _
                                ByVal filaACopiar As DataRow) As DataRow

        For Each relP As DataRelation In dsCopia.Tables(filaACopiar.Table.TableName).ParentRelations
            Dim fP As DataRow = filaACopiar.GetParentRow(relP.RelationName)
            If fP IsNot Nothing Then
                AgregarFilaYPadres(dsCopia, fP)
            End If
        Next

        Return Util.SincronizarFila(filaACopiar, dsCopia.Tables(filaACopiar.Table.TableName))

    End Function

    ''' <summary>
    ''' One registration: the grid that made the link and the copy table linked to an original
    ''' table.
    ''' </summary>
    Public Structure EstructTablaCopia
        Dim IGTOrigen As IControlDatosHijo
        Dim TablaCopia As DataTable
    End Structure

End Class
End Namespace
