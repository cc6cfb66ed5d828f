' Holds grid-level permission flags, one Boolean per EnumPermisos value, and every flag starts as
' allowed. The default indexer reads and writes a flag by enum value. Every write raises
' PermisoCambiado, even when the value does not change.
Option Strict On
Option Explicit On

Namespace Rejilla
    Public NotInheritable Class Permisos


        ''' <summary>
        ''' Friend, so only code inside this assembly can handle permission changes.
        ''' </summary>
        Friend Event PermisoCambiado As EventHandler(Of PermisoCambiadoEventArgs)
        Public Enum EnumPermisos
            Buscar
            OrdenacionColumna
            AnchoColumnas
            MoverColumnas
            ModificarNombreColumnas
            VisibilidadColumnas
            Agrupaciones
            Imprimir
            Refrescar
            CargarConfiguracionPorDefecto
            CargarConfiguracionDesdeFichero
            RestablecerConfiguracion
            GuardarConfiguracionAFichero
            GuardarConfiguracionPorDefecto
            GuardarConfiguracionPropia
            FiltroUsuario
            MostrarAyuda
            CongelarColumnas
            VisibilidadComponentesExtraRejilla
            Eliminar
            SelecMultiple
            admite_intro
            ''' <summary>
            ''' Busqueda and OcultarColumnas are aliases with the values of Buscar (0) and
            ''' VisibilidadColumnas (5), so they share those array slots.
            ''' </summary>
            Busqueda = Buscar
            OcultarColumnas = VisibilidadColumnas
        End Enum

        'Permisos a NIVEL GENERAL ( de rejilla, NO de columna )
        Private ArrayPermisos(21) As Boolean

        ''' <summary>
        ''' Every permission starts as granted, so callers only need to switch off the ones they
        ''' deny.
        ''' </summary>
        Public Sub New()

            For i As Int32 = 0 To ArrayPermisos.Length - 1

                ArrayPermisos(i) = True

            Next
        End Sub

        ''' <summary>
        ''' The enum value is the array index, so members must keep their implicit 0-based values
        ''' and stay below the array's 22 slots.
        ''' </summary>
        Default Public Property Permiso(mPermiso As Permisos.EnumPermisos) As Boolean

            Get
                Return ArrayPermisos(mPermiso)
            End Get
            Set(value As Boolean)

                ArrayPermisos(mPermiso) = value

                ' Raised after the store, so a handler reading the indexer already sees the new
                ' value.
                RaiseEvent PermisoCambiado(Me, New PermisoCambiadoEventArgs(mPermiso, value))
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return "Permisos del control"
        End Function


        ''' <summary>
        ''' Carries the permission that was written and its new value to PermisoCambiado handlers.
        ''' </summary>
        Friend NotInheritable Class PermisoCambiadoEventArgs
            Inherits EventArgs

            Private mPermiso As Permisos.EnumPermisos
            Private mValor As Boolean


            Friend Sub New(_permiso As Permisos.EnumPermisos, _valor As Boolean)

                mPermiso = _permiso
                mValor = _valor

            End Sub


            Friend ReadOnly Property Permiso As Permisos.EnumPermisos
                Get
                    Return Me.mPermiso
                End Get
            End Property

            Friend ReadOnly Property Valor As Boolean
                Get
                    Return Me.mValor
                End Get

            End Property
        End Class


    End Class
End Namespace
