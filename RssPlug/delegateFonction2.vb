' Declares a delegate taking an integer index and returning Object.
Option Strict On
Imports System.Windows.Forms

Public Delegate Function delegateFonction2(ByVal index As Integer) As Object
