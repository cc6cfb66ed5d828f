' Holds two public strings, campo and valor, as a plain value-type pair.
Option Strict On
Option Explicit On

Public Structure EvneniaCampoValor
    Public campo As String
    Public valor As String
End Structure
