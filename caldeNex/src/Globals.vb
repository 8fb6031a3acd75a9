' Declares three delegate types, so that methods with exactly these parameter lists can be passed
' around as callbacks.
Imports System
Imports System.Web
Imports System.Data.Common
Imports System.Data.SqlClient

Public Delegate Sub ZahtjeviDelegat(Vrsta As Byte, Zahtjev As Integer, user As String, Kontakt As String)
Public Delegate Sub PrenosRegistracijeDelegat(korisnik As String, lozinka As String)

Public Delegate Sub SetActCode(UserName As String, ActCode As String, zapamtiLokaciju As Boolean)
