Imports System.Text.RegularExpressions

Module Module1
    Public preferences As New Hashtable
    Public regexEvents As New ArrayList

    Function FindRegex(ByVal inputText As String, ByVal expression As String) As MatchCollection
        ' NOTES
        ' compiled option improves performance for applications that make heavy use of repeated matches
        ' multiline makes ^ and $ match at the start and end of each line

        ' find regex values from specified text
        Dim rx As New System.Text.RegularExpressions.Regex(expression, RegexOptions.Compiled Or RegexOptions.Multiline)

        ' assign these matches to a collection
        Dim filterMatchCollection As MatchCollection = rx.Matches(inputText)

        Return filterMatchCollection
    End Function

    Function SaveTextToFile(ByVal outputText As String, ByVal fullPath As String, Optional ByRef errInfo As String = "") As Boolean

        Dim result As Boolean = False

        Try
            ' if the file currently exists, then overwrite it
            Using outputFileWriter As New System.IO.StreamWriter(fullPath)
                outputFileWriter.Write(outputText)
            End Using

            result = True
        Catch ex As Exception
            errInfo = ex.Message
        End Try

        Return result

    End Function

    Sub Dbg(ByVal value1 As String, Optional ByVal value2 As String = "", Optional ByVal value3 As String = "")
        ' quick use procedure for writing notes to the immediate window (for debugging comments, etc)
        Debug.Print(value1 & " " & value2 & " " & value3)
    End Sub

    Sub SaveControlValuesToHash(ByRef theControl As Control, ByRef theHashTable As Hashtable)
        ' here we work with the controls on our form and save them into the preferences hash
        ' this can recursively handle child controls on child controls (controls within controls)
        ' can be used to generically read form control values across an application
        Dim ctrlTextBox As System.Windows.Forms.TextBox
        Dim ctrlComboBox As System.Windows.Forms.ComboBox
        Dim ctrlCheckBox As System.Windows.Forms.CheckBox
        Dim ctrlRadioButton As System.Windows.Forms.RadioButton
        Dim ctrlDateTimePicker As System.Windows.Forms.DateTimePicker
        Dim ctrlListBox As System.Windows.Forms.ListBox
        Dim delimitedString As String
        Dim rowIndex As Integer

        For Each ctrl As Control In theControl.Controls
            Select Case True
                Case TypeOf ctrl Is System.Windows.Forms.TextBox
                    ctrlTextBox = CType(ctrl, TextBox)
                    If theHashTable.ContainsKey(ctrlTextBox.Name) Then
                        theHashTable.Item(ctrlTextBox.Name) = ctrlTextBox.Text
                    Else
                        theHashTable.Add(ctrlTextBox.Name, ctrlTextBox.Text)
                    End If

                Case TypeOf ctrl Is System.Windows.Forms.ComboBox
                    ctrlComboBox = CType(ctrl, ComboBox)
                    If theHashTable.ContainsKey(ctrlComboBox.Name) Then
                        theHashTable.Item(ctrlComboBox.Name) = ctrlComboBox.Text
                    Else
                        theHashTable.Add(ctrlComboBox.Name, ctrlComboBox.Text)
                    End If

                Case TypeOf ctrl Is System.Windows.Forms.CheckBox
                    ctrlCheckBox = CType(ctrl, CheckBox)
                    If theHashTable.ContainsKey(ctrlCheckBox.Name) Then
                        theHashTable.Item(ctrlCheckBox.Name) = ctrlCheckBox.Checked
                    Else
                        theHashTable.Add(ctrlCheckBox.Name, ctrlCheckBox.Checked)
                    End If

                Case TypeOf ctrl Is System.Windows.Forms.RadioButton
                    ctrlRadioButton = CType(ctrl, RadioButton)
                    If theHashTable.ContainsKey(ctrlRadioButton.Name) Then
                        theHashTable.Item(ctrlRadioButton.Name) = ctrlRadioButton.Checked
                    Else
                        theHashTable.Add(ctrlRadioButton.Name, ctrlRadioButton.Checked)
                    End If

                Case TypeOf ctrl Is System.Windows.Forms.DateTimePicker
                    ctrlDateTimePicker = CType(ctrl, DateTimePicker)
                    If theHashTable.ContainsKey(ctrlDateTimePicker.Name) Then
                        theHashTable.Item(ctrlDateTimePicker.Name) = ctrlDateTimePicker.Value
                    Else
                        theHashTable.Add(ctrlDateTimePicker.Name, ctrlDateTimePicker.Value)
                    End If

                Case TypeOf ctrl Is System.Windows.Forms.ListBox
                    ctrlListBox = CType(ctrl, ListBox)
                    If ctrlListBox.Items.Count > 0 Then
                        delimitedString = ctrlListBox.Items.Item(0).ToString
                        For rowIndex = 1 To ctrlListBox.Items.Count - 1
                            delimitedString = delimitedString & "|" & ctrlListBox.Items.Item(rowIndex).ToString
                        Next
                        If theHashTable.ContainsKey(ctrlListBox.Name) Then
                            theHashTable.Item(ctrlListBox.Name) = delimitedString
                        Else
                            theHashTable.Add(ctrlListBox.Name, delimitedString)
                        End If
                    End If

                Case Else
            End Select
            SaveControlValuesToHash(ctrl, theHashTable) ' if the control has any children, then recursively call this procedure to handle them
        Next

    End Sub

    Sub PopulateControlValuesFromHash(ByRef theControl As Control, ByRef theHashTable As Hashtable)
        ' here we work with the controls on our form and populate them from the preferences
        ' this can recursively handle child controls on child controls (controls within controls)
        ' can be used to generically populate form control values from file within an application
        Dim ctrlTextBox As System.Windows.Forms.TextBox
        Dim ctrlComboBox As System.Windows.Forms.ComboBox
        Dim ctrlCheckBox As System.Windows.Forms.CheckBox
        Dim ctrlRadioButton As System.Windows.Forms.RadioButton
        Dim ctrlDateTimePicker As System.Windows.Forms.DateTimePicker
        Dim ctrlListBox As System.Windows.Forms.ListBox
        Dim delimitedStringArray() As String
        Dim listItem As String

        For Each ctrl As Control In theControl.Controls
            Try
                Select Case True
                    Case TypeOf ctrl Is System.Windows.Forms.TextBox
                        ctrlTextBox = CType(ctrl, TextBox)
                        If theHashTable.ContainsKey(ctrlTextBox.Name) Then ctrlTextBox.Text = theHashTable.Item(ctrlTextBox.Name)

                    Case TypeOf ctrl Is System.Windows.Forms.ComboBox
                        ctrlComboBox = CType(ctrl, ComboBox)
                        If theHashTable.ContainsKey(ctrlComboBox.Name) Then ctrlComboBox.Text = theHashTable.Item(ctrlComboBox.Name)

                    Case TypeOf ctrl Is System.Windows.Forms.CheckBox
                        ctrlCheckBox = CType(ctrl, CheckBox)
                        If theHashTable.ContainsKey(ctrlCheckBox.Name) Then ctrlCheckBox.Checked = theHashTable.Item(ctrlCheckBox.Name)

                    Case TypeOf ctrl Is System.Windows.Forms.RadioButton
                        ctrlRadioButton = CType(ctrl, RadioButton)
                        If theHashTable.ContainsKey(ctrlRadioButton.Name) Then ctrlRadioButton.Checked = theHashTable.Item(ctrlRadioButton.Name)

                    Case TypeOf ctrl Is System.Windows.Forms.DateTimePicker
                        ctrlDateTimePicker = CType(ctrl, DateTimePicker)
                        If theHashTable.ContainsKey(ctrlDateTimePicker.Name) Then ctrlDateTimePicker.Value = theHashTable.Item(ctrlDateTimePicker.Name)

                    Case TypeOf ctrl Is System.Windows.Forms.ListBox
                        ctrlListBox = CType(ctrl, ListBox)
                        If theHashTable.ContainsKey(ctrlListBox.Name) Then
                            delimitedStringArray = theHashTable.Item(ctrlListBox.Name).ToString.Split("|"c)
                            For Each listItem In delimitedStringArray
                                ctrlListBox.Items.Add(listItem)
                            Next
                        End If

                    Case Else
                End Select
                PopulateControlValuesFromHash(ctrl, theHashTable) 'recurse for any container controls such as panels, group box
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
        Next
    End Sub

    Sub SerializeHashTable(ByVal fileName As String, ByVal theHashTable As Hashtable)
        Try
            Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            Using fs As New System.IO.FileStream(fileName, IO.FileMode.Create)
                formatter.Serialize(fs, theHashTable)
            End Using
        Catch ex As Exception
            Throw New Exception("Failed to serialize hashtable: " & ex.Message)
        End Try
    End Sub

    Sub DeserializeHashTable(ByVal filename As String, ByRef theHashTable As Hashtable)
        Try
            Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' Only the types that a settings file holds are read.
            formatter.Binder = New SettingsBinder
            Using fs As New System.IO.FileStream(filename, IO.FileMode.Open)
                theHashTable = formatter.Deserialize(fs)
            End Using
        Catch ex As Exception
            Throw New Exception("Failed to deserialize hashtable: " & ex.Message)
        End Try

    End Sub

    ' Builds the hashtable and the comparer types that it names, and refuses any other type.
    ' The keys and values (strings and booleans) are read without a binder.
    Class SettingsBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            For Each allowedType As Type In {GetType(Hashtable), GetType(IComparer), GetType(IHashCodeProvider)}
                If typeName = allowedType.FullName Then Return allowedType
            Next
            Throw New System.Runtime.Serialization.SerializationException("Type not allowed in a settings file: " & typeName)
        End Function
    End Class
End Module
