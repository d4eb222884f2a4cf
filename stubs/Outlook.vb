' Stand-in for Microsoft Outlook's object library (Microsoft.Office.Interop.Outlook).
' The mails selected in Outlook are the subfolders of <temp>/impress2017-office/selection/: each
' subfolder is named after the mail's sender address and holds the mail's attachments.
Option Strict On
Imports System.IO

Namespace Global.Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
        olContactItem = 2
        olTaskItem = 3
    End Enum

    Public Enum OlImportance
        olImportanceNormal = 1
    End Enum

    Public Enum OlInspectorClose
        olSave = 0
    End Enum

    Public Enum OlRecurrenceType
        olRecursYearly = 5
    End Enum

    Public Class Application
        Private session As [NameSpace]

        Public Function CreateItem(ItemType As OlItemType) As Object
            Select Case ItemType
                Case OlItemType.olMailItem : Return New MailItem(Me, Nothing)
                Case OlItemType.olAppointmentItem : Return New AppointmentItem()
                Case OlItemType.olContactItem : Return New ContactItem()
                Case OlItemType.olTaskItem : Return New TaskItem()
            End Select
            ' Item types other than these four, which Outlook's CreateItem also accepts (notes or
            ' posts, for example), fail here with ArgumentException.
            Throw New ArgumentException("CreateItem: unsupported item type " & CInt(ItemType).ToString())
        End Function

        ' The selection is read from disk on every call, so it shows the folder as it is now.
        Public Function ActiveExplorer() As Explorer
            ' An explorer is returned even when no Outlook window is open, where Outlook's
            ' ActiveExplorer returns Nothing in that case.
            Return New Explorer(Me)
        End Function

        Friend ReadOnly Property TheSession As [NameSpace]
            Get
                If session Is Nothing Then session = New [NameSpace]()
                Return session
            End Get
        End Property
    End Class

    Public Class [NameSpace]
        Private accts As Accounts

        Friend Sub New()
        End Sub

        ' The mail accounts are the lines of accounts.txt in the stand-in's folder (none without it).
        Public ReadOnly Property Accounts As Accounts
            Get
                If accts Is Nothing Then
                    Dim list As New List(Of Account)
                    Dim file As String = Path.Combine(ItemRecord.Folder(), "accounts.txt")
                    If System.IO.File.Exists(file) Then
                        For Each line As String In System.IO.File.ReadAllLines(file)
                            If line.Trim() <> "" Then list.Add(New Account(line.Trim()))
                        Next
                    End If
                    accts = New Accounts(list)
                End If
                Return accts
            End Get
        End Property
    End Class

    Public Class Accounts
        Implements IEnumerable
        Private ReadOnly list As List(Of Account)

        Friend Sub New(list As List(Of Account))
            Me.list = list
        End Sub

        ' Index is a 1-based number or an account's display name; like Outlook, an unknown one fails.
        Public Function Item(Index As Object) As Account
            If TypeOf Index Is String Then
                For Each a As Account In list
                    If String.Equals(a.DisplayName, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return a
                Next
            ElseIf Index IsNot Nothing AndAlso IsNumeric(Index) Then
                Dim i As Integer = CInt(Index)
                If i >= 1 AndAlso i <= list.Count Then Return list(i - 1)
            End If
            Throw New System.Runtime.InteropServices.COMException("The attempted operation failed. An object could not be found. (account " & If(Index Is Nothing, "", Index.ToString()) & ")")
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class Account
        Friend Sub New(displayName As String)
            Me.DisplayName = displayName
        End Sub

        Public ReadOnly Property DisplayName As String
    End Class

    Public Class Explorer
        Private ReadOnly app As Application

        Friend Sub New(app As Application)
            Me.app = app
        End Sub

        ' The selected mails are the subfolders of selection/ in the stand-in's folder; the files in
        ' each subfolder are that mail's attachments.
        Public ReadOnly Property Selection As Selection
            Get
                Dim mails As New List(Of Object)
                Dim dir As String = Path.Combine(ItemRecord.Folder(), "selection")
                If Directory.Exists(dir) Then
                    Dim subDirs As String() = Directory.GetDirectories(dir)
                    Array.Sort(subDirs, StringComparer.Ordinal)
                    For Each d As String In subDirs
                        mails.Add(New MailItem(app, d))
                    Next
                End If
                Return New Selection(mails)
            End Get
        End Property
    End Class

    Public Class Selection
        Implements IEnumerable
        Private ReadOnly list As List(Of Object)

        Friend Sub New(list As List(Of Object))
            Me.list = list
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class Inspector
        Private ReadOnly mail As MailItem

        Friend Sub New(mail As MailItem)
            Me.mail = mail
        End Sub

        Public Sub Display()
            mail.Record("Inspector.Display")
        End Sub
    End Class

    Public Class Attachments
        Implements IEnumerable
        Private ReadOnly list As New List(Of Attachment)

        Friend Sub New()
        End Sub

        ' Source is the path of the file to attach.
        Public Function Add(Source As Object) As Attachment
            Dim a As New Attachment(CStr(Source))
            list.Add(a)
            Return a
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function

        Friend Function Names() As String
            Return String.Join("; ", list.ConvertAll(Function(a) a.FileName))
        End Function
    End Class

    Public Class Attachment
        Private ReadOnly source As String

        Friend Sub New(source As String)
            Me.source = source
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Return Path.GetFileName(source)
            End Get
        End Property

        Public Sub SaveAsFile(Path As String)
            File.Copy(source, Path, True)
        End Sub
    End Class

    Public Class Recipients
        Private ReadOnly list As New List(Of Recipient)

        Friend Sub New()
        End Sub

        Public Function Add(Name As String) As Recipient
            Dim r As New Recipient(Name)
            list.Add(r)
            Return r
        End Function

        ' Without an address book a recipient counts as resolved when it has a name.
        Public Function ResolveAll() As Boolean
            Return list.TrueForAll(Function(r) Not String.IsNullOrEmpty(r.name))
        End Function

        Friend Function Names() As String
            Return String.Join("; ", list.ConvertAll(Function(r) r.name))
        End Function
    End Class

    Public Class Recipient
        Friend ReadOnly name As String

        Friend Sub New(name As String)
            Me.name = name
        End Sub
    End Class

    Public Class RecurrencePattern
        Friend Sub New()
        End Sub

        Public Property RecurrenceType As OlRecurrenceType
        Public Property Occurrences As Integer

        Friend Function Text() As String
            Return RecurrenceType.ToString() & ", Occurrences " & Occurrences.ToString()
        End Function
    End Class

    Public Class MailItem
        Private ReadOnly app As Application
        Private ReadOnly rec As New ItemRecord("mail")

        ' folder: a selected mail read from selection/<folder>; Nothing for a new mail.
        Friend Sub New(app As Application, folder As String)
            Me.app = app
            If folder IsNot Nothing Then
                SenderEmailAddress = Path.GetFileName(folder)
                Dim files As String() = Directory.GetFiles(folder)
                Array.Sort(files, StringComparer.Ordinal)
                For Each f As String In files
                    Attachments.Add(f)
                Next
            End If
        End Sub

        Public Property [To] As String
        Public Property Subject As String
        Public Property HTMLBody As String = ""
        Public Property Importance As OlImportance = OlImportance.olImportanceNormal
        Public Property SendUsingAccount As Account
        Public ReadOnly Property Attachments As New Attachments()
        Public ReadOnly Property SenderEmailAddress As String = ""

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return app.TheSession
            End Get
        End Property

        Public ReadOnly Property GetInspector As Inspector
            Get
                Return New Inspector(Me)
            End Get
        End Property

        Public Sub Display()
            Record("Display")
        End Sub

        Public Sub Send()
            ' Only records the mail; the item stays usable and can be sent again, whereas in
            ' Outlook a sent MailItem is moved away and further access to it fails.
            Record("Send")
        End Sub

        Friend Sub Record(action As String)
            rec.Write(action, {
                "To: " & [To],
                "Subject: " & Subject,
                "SendUsingAccount: " & If(SendUsingAccount Is Nothing, "", SendUsingAccount.DisplayName),
                "Importance: " & Importance.ToString(),
                "Attachments: " & Attachments.Names(),
                "HTMLBody: " & HTMLBody})
        End Sub
    End Class

    Public Class ContactItem
        Private ReadOnly rec As New ItemRecord("contact")
        Private picture As String = ""

        Friend Sub New()
        End Sub

        Public Property Categories As String
        Public Property LastName As String
        Public Property FirstName As String
        Public Property HomeAddressStreet As String
        Public Property HomeAddressPostalCode As String
        Public Property HomeAddressCity As String
        Public Property HomeAddressCountry As String
        Public Property HomeTelephoneNumber As String
        Public Property MobileTelephoneNumber As String
        Public Property Email1Address As String
        Public Property Email2Address As String
        Public Property Email3Address As String
        Public Property WebPage As String
        Public Property Language As String
        Public Property CompanyName As String
        Public Property BusinessAddressStreet As String
        Public Property BusinessAddressPostalCode As String
        Public Property BusinessAddressCity As String
        Public Property BusinessAddressCountry As String
        Public Property BusinessTelephoneNumber As String
        Public Property BusinessHomePage As String

        Public Sub AddPicture(Path As String)
            ' The path is only kept so it can be written to the record; the file is not read or
            ' checked, while Outlook's AddPicture loads the image into the contact.
            picture = Path
        End Sub

        Public Sub Save()
            Record("Save")
        End Sub

        Public Sub Close(SaveMode As OlInspectorClose)
            If SaveMode = OlInspectorClose.olSave Then Record("Close(olSave)")
        End Sub

        Private Sub Record(action As String)
            rec.Write(action, {
                "Categories: " & Categories,
                "LastName: " & LastName,
                "FirstName: " & FirstName,
                "HomeAddressStreet: " & HomeAddressStreet,
                "HomeAddressPostalCode: " & HomeAddressPostalCode,
                "HomeAddressCity: " & HomeAddressCity,
                "HomeAddressCountry: " & HomeAddressCountry,
                "HomeTelephoneNumber: " & HomeTelephoneNumber,
                "MobileTelephoneNumber: " & MobileTelephoneNumber,
                "Email1Address: " & Email1Address,
                "Email2Address: " & Email2Address,
                "Email3Address: " & Email3Address,
                "WebPage: " & WebPage,
                "Language: " & Language,
                "CompanyName: " & CompanyName,
                "BusinessAddressStreet: " & BusinessAddressStreet,
                "BusinessAddressPostalCode: " & BusinessAddressPostalCode,
                "BusinessAddressCity: " & BusinessAddressCity,
                "BusinessAddressCountry: " & BusinessAddressCountry,
                "BusinessTelephoneNumber: " & BusinessTelephoneNumber,
                "BusinessHomePage: " & BusinessHomePage,
                "Picture: " & picture})
        End Sub
    End Class

    Public Class AppointmentItem
        Private ReadOnly rec As New ItemRecord("appointment")
        Private pattern As RecurrencePattern

        Friend Sub New()
        End Sub

        Public Property Subject As String
        Public Property Start As Date
        Public Property AllDayEvent As Boolean
        Public Property Categories As String
        Public Property Importance As OlImportance = OlImportance.olImportanceNormal
        Public Property ReminderSet As Boolean
        Public Property ReminderMinutesBeforeStart As Integer

        Public Function GetRecurrencePattern() As RecurrencePattern
            If pattern Is Nothing Then pattern = New RecurrencePattern()
            Return pattern
        End Function

        Public Sub Save()
            Record("Save")
        End Sub

        Public Sub Close(SaveMode As OlInspectorClose)
            If SaveMode = OlInspectorClose.olSave Then Record("Close(olSave)")
        End Sub

        Private Sub Record(action As String)
            rec.Write(action, {
                "Subject: " & Subject,
                "Start: " & ItemRecord.DateText(Start),
                "AllDayEvent: " & AllDayEvent.ToString(),
                "Categories: " & Categories,
                "Importance: " & Importance.ToString(),
                "ReminderSet: " & ReminderSet.ToString(),
                "ReminderMinutesBeforeStart: " & ReminderMinutesBeforeStart.ToString(),
                "Recurrence: " & If(pattern Is Nothing, "", pattern.Text())})
        End Sub
    End Class

    Public Class TaskItem
        Private ReadOnly rec As New ItemRecord("task")
        Private pattern As RecurrencePattern
        Private assigned As Boolean

        Friend Sub New()
        End Sub

        Public Property Subject As String
        Public Property Body As String
        Public Property Categories As String
        Public Property StartDate As Date
        ''' <summary>
        ''' A date that was never set stays Date.MinValue here and is written as empty text, where
        ''' Outlook gives 4501-01-01 for a task date that is not set.
        ''' </summary>
        Public Property DueDate As Date
        Public Property Owner As String
        Public Property Importance As OlImportance = OlImportance.olImportanceNormal
        Public Property ReminderSet As Boolean
        Public Property ReminderTime As Date
        Public ReadOnly Property Recipients As New Recipients()

        Public Function GetRecurrencePattern() As RecurrencePattern
            If pattern Is Nothing Then pattern = New RecurrencePattern()
            Return pattern
        End Function

        ' Makes the task a request to its recipients; it is written when saved.
        Public Sub Assign()
            assigned = True
        End Sub

        Public Sub Save()
            Record("Save")
        End Sub

        Public Sub Close(SaveMode As OlInspectorClose)
            If SaveMode = OlInspectorClose.olSave Then Record("Close(olSave)")
        End Sub

        Private Sub Record(action As String)
            rec.Write(action, {
                "Subject: " & Subject,
                "Categories: " & Categories,
                "StartDate: " & ItemRecord.DateText(StartDate),
                "DueDate: " & ItemRecord.DateText(DueDate),
                "Owner: " & Owner,
                "Recipients: " & Recipients.Names(),
                "Assigned: " & assigned.ToString(),
                "Importance: " & Importance.ToString(),
                "ReminderSet: " & ReminderSet.ToString(),
                "ReminderTime: " & ItemRecord.DateText(ReminderTime),
                "Recurrence: " & If(pattern Is Nothing, "", pattern.Text()),
                "Body: " & Body})
        End Sub
    End Class

    ' Items that the program saves, sends, shows or closes with olSave are written as plain text
    ' into <temp>/impress2017-office. An item gets the first free name <kind>-<N>.txt when it is
    ' first written; every later Save/Send/Display/Close(olSave) of it rewrites that file.
    Friend Class ItemRecord
        Private ReadOnly kind As String
        Private file As String
        Private ReadOnly actions As New List(Of String)

        Friend Sub New(kind As String)
            Me.kind = kind
        End Sub

        Friend Shared Function Folder() As String
            Dim dir As String = Path.Combine(Path.GetTempPath(), "impress2017-office")
            Directory.CreateDirectory(dir)
            Return dir
        End Function

        Friend Shared Function DateText(d As Date) As String
            If d = Date.MinValue Then Return ""
            Return d.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
        End Function

        Friend Sub Write(action As String, fields As String())
            actions.Add(action)
            Dim dir As String = Folder()
            If file Is Nothing Then
                Dim n As Integer = 1
                Do While System.IO.File.Exists(Path.Combine(dir, kind & "-" & n.ToString() & ".txt"))
                    n += 1
                Loop
                file = Path.Combine(dir, kind & "-" & n.ToString() & ".txt")
            End If
            Dim lines As New List(Of String) From {"Item: " & kind, "Actions: " & String.Join(", ", actions)}
            lines.AddRange(fields)
            System.IO.File.WriteAllLines(file, lines, New System.Text.UTF8Encoding(False))
        End Sub
    End Class

End Namespace
