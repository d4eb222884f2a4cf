Imports System.Data.SqlClient
Imports impress_2017.SharedMain
Imports impress_2017.SharedMain.myExceptions
Imports impress_2017.GlobalMain
Imports impress_2017.MetaData
Imports impress_2017.Bibliotheksverwaltung
Imports impress_2017.Bibliotheksverwaltung.OpRes
Imports impress_2017.Bibliotheksverwaltung.OpRes.OpResBuchgruppe
Imports impress_2017.Bibliotheksverwaltung.ReMa
Imports impress_2017.Bibliotheksverwaltung.ReMa.OpRePicDelete
Imports impress_2017.Bibliotheksverwaltung.ReMa.OpRePicLocation
Imports impress_2017.mySharedReminder.myReminders
Imports Microsoft.Office.Interop
Imports impress_2017.SharedMeta
Imports impress_2017.SharedFiles


Partial Public Class foStart
    Inherits System.Windows.Forms.Form





End Class
