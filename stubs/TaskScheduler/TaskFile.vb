' Stand-in for the task store of the Windows Task Scheduler service: reads and writes one XML file per registered task.
Imports System.Globalization
Imports System.Reflection
Imports System.Xml

Namespace Microsoft.Win32.TaskScheduler

    ''' <summary>
    ''' File layout: &lt;Task Name Enabled&gt; with RegistrationInfo, Triggers and Actions. Each
    ''' trigger and action is an element named after its class holding one element per
    ''' read/write property (Repetition nested), e.g.
    ''' &lt;DailyTrigger&gt;&lt;DaysInterval&gt;1&lt;/DaysInterval&gt;&lt;Id&gt;Trigger0&lt;/Id&gt;...&lt;/DailyTrigger&gt;.
    ''' Dates are round-trip ("o"), time spans ISO 8601 durations, day lists space separated.
    ''' </summary>
    Friend Module TaskFile

        Sub Write(file As String, t As Task)
            Dim settings As New XmlWriterSettings With {.Indent = True, .NewLineHandling = NewLineHandling.Entitize}
            Using w = XmlWriter.Create(file, settings)
                w.WriteStartElement("Task")
                w.WriteAttributeString("Name", t.Name)
                ' Enabled is stored as an attribute of the root Task element in this stub, whereas
                ' the Task Scheduler's own task XML keeps it as an Enabled element inside
                ' Settings.
                w.WriteAttributeString("Enabled", XmlConvert.ToString(t.Enabled))
                WriteObject(w, "RegistrationInfo", t.Definition.RegistrationInfo)
                w.WriteStartElement("Triggers")
                For Each tr In t.Definition.Triggers
                    ' Each element here is named after the stub class, such as DailyTrigger or
                    ' WeeklyTrigger, and Read turns that name back into a type. The Task
                    ' Scheduler's own task XML instead stores daily, weekly and monthly triggers
                    ' as CalendarTrigger elements, so files in either format cannot be read as the
                    ' other.
                    WriteObject(w, tr.GetType().Name, tr)
                Next
                w.WriteEndElement()
                w.WriteStartElement("Actions")
                For Each a In t.Definition.Actions
                    WriteObject(w, a.GetType().Name, a)
                Next
                w.WriteEndElement()
                w.WriteEndElement()
            End Using
        End Sub

        Function Read(folder As TaskFolder, file As String) As Task
            Dim doc As New XmlDocument With {.PreserveWhitespace = True}
            doc.Load(file)
            Dim root As XmlElement = doc.DocumentElement
            Dim def As New TaskDefinition
            ReadObject(root("RegistrationInfo"), def.RegistrationInfo)
            For Each e In Elements(root("Triggers"))
                def.Triggers.Add(ReadObject(e, NewOf(e.Name)))
            Next
            For Each e In Elements(root("Actions"))
                def.Actions.Add(ReadObject(e, NewOf(e.Name)))
            Next
            Return New Task(folder, root.GetAttribute("Name"), def, XmlConvert.ToBoolean(root.GetAttribute("Enabled")))
        End Function

        Private Sub WriteObject(w As XmlWriter, name As String, obj As Object)
            w.WriteStartElement(name)
            For Each p In obj.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                Dim v As Object = p.GetValue(obj, Nothing)
                If TypeOf v Is RepetitionPattern Then
                    WriteObject(w, p.Name, v)
                ElseIf p.CanWrite AndAlso v IsNot Nothing Then
                    w.WriteElementString(p.Name, ToText(v))
                End If
            Next
            w.WriteEndElement()
        End Sub

        Private Function ReadObject(el As XmlElement, obj As Object) As Object
            For Each e In Elements(el)
                Dim p As PropertyInfo = obj.GetType().GetProperty(e.Name)
                If p Is Nothing Then Continue For
                If p.PropertyType Is GetType(RepetitionPattern) Then
                    ReadObject(e, p.GetValue(obj, Nothing))
                Else
                    p.SetValue(obj, FromText(e.InnerText, p.PropertyType), Nothing)
                End If
            Next
            Return obj
        End Function

        Private Function Elements(el As XmlElement) As List(Of XmlElement)
            Dim list As New List(Of XmlElement)
            If el IsNot Nothing Then list.AddRange(el.ChildNodes.OfType(Of XmlElement)())
            Return list
        End Function

        Private Function NewOf(typeName As String) As Object
            Return Activator.CreateInstance(GetType(Trigger).Assembly.GetType("Microsoft.Win32.TaskScheduler." & typeName, True))
        End Function

        Private Function ToText(v As Object) As String
            If TypeOf v Is DateTime Then Return CDate(v).ToString("o", CultureInfo.InvariantCulture)
            If TypeOf v Is TimeSpan Then Return XmlConvert.ToString(CType(v, TimeSpan))
            If TypeOf v Is Boolean Then Return XmlConvert.ToString(CBool(v))
            If TypeOf v Is Integer() Then Return String.Join(" ", CType(v, Integer()))
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function

        Private Function FromText(s As String, t As Type) As Object
            If t Is GetType(DateTime) Then Return DateTime.Parse(s, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
            If t Is GetType(TimeSpan) Then Return XmlConvert.ToTimeSpan(s)
            If t Is GetType(Boolean) Then Return XmlConvert.ToBoolean(s)
            If t Is GetType(Integer()) Then Return s.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Integer.Parse(x, CultureInfo.InvariantCulture)).ToArray()
            If t.IsEnum Then Return [Enum].Parse(t, s)
            Return Convert.ChangeType(s, t, CultureInfo.InvariantCulture)
        End Function

    End Module

End Namespace
