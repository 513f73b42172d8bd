Imports System.Globalization
Imports System.IO
Imports System.Management
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports Cls_Codificacion.Cls_Codificar_General
Imports Crypto
Imports AppContext
Imports StringResources
Imports Document.Io

Namespace AppState
    Partial Module LicenseModule

        ''' <summary>
        ''' Checks a product licence whose key is Base64 text made of fixed-width fields, and drives
        ''' the licence window and a recurring reminder from the result. ParseLicenseKey builds a
        ''' request code from a hardware serial read through WMI (mode 2), rebuilds a full key from
        ''' an entered key and start date (mode 1), or validates the stored key (mode 4). Each mode
        ''' relies on SplitLicenseKey to cut a decoded key into prefix, version, days, serial, date
        ''' and special fields. RefreshLicenseStatus runs modes 2 and 4 and maps the result through
        ''' IsLicenseUsable to CurrentState and LicenseType. It then fills the form from the tables
        ''' that LoadLicenseMessages must have filled beforehand. UpdateTrialCounter, re-entered by
        ''' a form-synchronised timer, decides when ConfigureLicenseForm shows the window;
        ''' ConfigureLicenseForm calls RefreshLicenseStatus in turn, and IsLicenseBlocked stops that
        ''' loop.
        ''' </summary>
        <Serializable>
        Structure DateParts
            Dim Separator As Char
            ''' <summary>
            ''' FormatKeyDate mode 1 stores the formatted current time here.
            ''' </summary>
            Dim FormattedDate As String
            ''' <summary>
            ''' Year to Second are filled by FormatKeyDate mode 2 from fixed positions of a digit
            ''' string and combined into Value.
            ''' </summary>
            Dim Year As Integer
            Dim Month As Integer
            Dim Day As Integer
            Dim Hour As Integer
            Dim Minute As Integer
            Dim Second As Integer
            Dim Value As DateTime
            Dim RawKey As String
        End Structure

        ''' <summary>
        ''' Licence record held in the module-level Data and written or read by SerializeLicenseData
        ''' and DeserializeLicenseData; LoadLicenseMessages resets most of it and ParseLicenseKey
        ''' writes the key fields.
        ''' </summary>
        <Serializable>
        Structure LicenseData
            Dim Delimiter As Char
            Dim CompanyName As String
            Dim ProgramName As String
            Dim BranchName As String
            Dim Email As String
            Dim SubBranchName As String
            Dim Address As String
            Dim ErrorText As String
            Dim ContactEmail As String
            ''' <summary>
            ''' Index into the version combo box and into LateBoundTarget(2), which gives the
            ''' licence days for that version; it is also written as the two-character version field
            ''' of a key.
            ''' </summary>
            Dim SelectedVersionIndex As Integer
            ''' <summary>
            ''' Holds the request code shown in the code box: the Base64 form of prefix, version,
            ''' days and serial, without date or special part.
            ''' </summary>
            Dim Message As String
            ''' <summary>
            ''' Full Base64 key, which decodes to prefix, version, days, serial, an eight-character
            ''' date and a two-character special field.
            ''' </summary>
            Dim LicenseKey As String
            ''' <summary>
            ''' Special-use index: selects the entry of LateBoundSource(1) shown on the form and is
            ''' written as the key's last two characters; zero means none.
            ''' </summary>
            Dim ComboIndex As Integer
            Dim Username As String
            Dim ResultText As String
            ''' <summary>
            ''' Start date of the key plus its days; DateTime.MinValue means no expiry is known, and
            ''' the form then shows no date.
            ''' </summary>
            Dim ExpiryDate As DateTime
            Dim ExtraInfo As String
            Dim ActivationCode As String
            Dim ProductCode As String
            Dim SerialNumber As String
            Dim Detail As String
            Dim Serial As String
            Dim Note As String
        End Structure

        ''' <summary>
        ''' Restricts BinaryFormatter to LicenseData: a stream naming any other type by full name
        ''' raises SerializationException, which DeserializeLicenseData catches and reports. The
        ''' assembly name is not compared.
        ''' </summary>
        Private NotInheritable Class LicenseDataBinder
            Inherits SerializationBinder

            Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
                If typeName = GetType(LicenseData).FullName Then Return GetType(LicenseData)
                Throw New SerializationException(typeName)
            End Function
        End Class

        ''' <summary>
        ''' Window that every UI-touching method here writes into, so it must be set before any of
        ''' them runs; it is also the synchronising object of the check timer.
        ''' </summary>
        Public LicenseForm As Frm_Licencia
        Public Data As LicenseData
        ''' <summary>
        ''' Element 2 is indexed by version index and converted to the number of licence days for
        ''' that version.
        ''' </summary>
        Public LateBoundTarget As Object()
        ''' <summary>
        ''' Element 1 is indexed by ComboIndex and gives the text shown for a special-use licence.
        ''' </summary>
        Public LateBoundSource As Object()
        ''' <summary>
        ''' Row of MessageTable, ValueTable and LabelTable currently shown, 1 to 10;
        ''' LoadLicenseMessages starts it at 7 and IsLicenseUsable sets it from each check result.
        ''' </summary>
        Public CurrentState As Integer
        ''' <summary>
        ''' Set together with IsFormReady by ConfigureLicenseForm before it refreshes the form;
        ''' while both are True, UpdateTrialCounter and ConfigureLicenseForm only recentre the
        ''' window.
        ''' </summary>
        Public IsLicenseBlocked As Boolean
        Public IsFormReady As Boolean
        Public IsLicenseChecked As Boolean
        ''' <summary>
        ''' Value 0 switches the reminder counter off, 1 is throttled and 2 skips the throttle and
        ''' the limit; IsLicenseUsable assigns it on every check and ShowLicenseMessage only reports
        ''' when it is 2.
        ''' </summary>
        Public LicenseType As Integer = 1 ' Prueba hasta que la comprobación de la licencia diga otra cosa
        ''' <summary>
        ''' Counter settings read by UpdateTrialCounter: timerEnabled becomes the timer's Enabled
        ''' value when it is created, firstWaitSeconds and nextWaitSeconds are minimum gaps between
        ''' counted checks, and maxTicks is the count that ends the throttle.
        ''' </summary>
        Private timerEnabled As Boolean
        Private firstWaitSeconds As Integer
        Private nextWaitSeconds As Integer
        Private maxTicks As Integer
        Private limitReached As Boolean
        ''' <summary>
        ''' Interval given to the check timer, also the gap OnCheckTimerElapsed requires since
        ''' LastTickTime before it re-runs the counter.
        ''' </summary>
        Private checkInterval As Integer
        ''' <summary>
        ''' Time of the last counted check; DateTime.MinValue means none yet, and UpdateTrialCounter
        ''' then takes the current time.
        ''' </summary>
        Private lastCheckTime As DateTime
        ''' <summary>
        ''' Number of counted checks; the throttle only applies once it is above zero, so the first
        ''' call that gets past the early exits is always counted.
        ''' </summary>
        Private tickCount As Integer
        ''' <summary>
        ''' Keeps the timer from being created twice; it is cleared whenever the counter is switched
        ''' off, so the next active call builds a new timer.
        ''' </summary>
        Private isTimerStarted As Boolean
        Public LastTickTime As DateTime
        Private checkTimer As System.Timers.Timer
        ''' <summary>
        ''' Filled by LoadLicenseMessages: MessageTable and ValueTable are string arrays with one
        ''' row per state and columns 0 and 1 for the two languages, and LabelTable holds a colour
        ''' name per state.
        ''' </summary>
        Public MessageTable As Object
        Public ValueTable As Object
        Public IndexTable As Integer()
        Public LabelTable As Object()
        ''' <summary>
        ''' IsActivationNeeded, IsTrialActive and IsErrorShown mark the short windows in which this
        ''' module sets a form control itself; see SubmitLicenseForm.
        ''' </summary>
        Public IsActivationNeeded As Boolean
        Public IsTrialActive As Boolean
        Public IsExtended As Boolean
        Public IsErrorShown As Boolean
        Public PendingSerial As Object
        Public PendingCode As Object
        Public StringEncoderInstance As EncodeStringByte
        ''' <summary>
        ''' Produces the encoded text that the serial box shows in place of the Base64 key.
        ''' </summary>
        Public Encryptor As New Cls_Codificacion.Cls_Encriptar

        ''' <summary>
        ''' Reads the stored licence and refreshes the licence form.
        ''' </summary>
        Public Sub RefreshLicenseStatus()

            Dim days As Integer
            Dim code As String
            Dim status As String
            Dim dateText As String
            Dim expiry As DateTime
            Dim result As Integer

            code = ""
            dateText = ""
            expiry = DateTime.MinValue
            ' Licence days for the selected version, used by ParseLicenseKey to build the request
            ' code and the default expiry.
            days = CInt(LateBoundTarget(2)(Data.SelectedVersionIndex))

            ' Mode 2 builds the request code for this machine, which becomes Data.Message and is
            ' shown in the code box by SubmitLicenseForm.
            ParseLicenseKey(2, "", code, Data.SelectedVersionIndex, days, expiry, status, 0)
            Data.Message = code

            ' Mode 4 validates the stored key and returns 0, an error code or a special level 7 to
            ' 9. Expiry starts as now plus days and is replaced by the key's start date plus its
            ' days once the date field parses, even when a later check fails.
            result = ParseLicenseKey(4, "", Data.LicenseKey, Data.SelectedVersionIndex, days, expiry, status, Data.ComboIndex)
            LicenseForm.Opc_LicenciaValidezVLabel.Text = ""

            ' IsDate on a DateTime value is always true, so only the MinValue test decides whether
            ' a date is shown; language 1 uses a second format.
            If expiry <> DateTime.MinValue And IsDate(expiry) Then
                dateText = expiry.ToString(StringLookup.GetString(14038))
                If AppConfig.ModeHolder.LanguageIndex = 1 Then
                    dateText = expiry.ToString(StringLookup.GetString(22512))
                End If
                LicenseForm.Opc_LicenciaValidezVLabel.Text = dateText
            End If

            Data.ExpiryDate = expiry
            ' Maps the check result to CurrentState and LicenseType, which choose the table rows
            ' below; the returned flag is ignored here.
            IsLicenseUsable(result)

            ' Texts are picked by CurrentState row and language column, so LoadLicenseMessages
            ' must have run first to fill the tables.
            Data.ResultText = CStr(GetTableEntry(MessageTable, CurrentState, AppConfig.ModeHolder.LanguageIndex))
            LicenseForm.Opc_LicenciaValidezVLabel.Text = dateText & StringLookup.GetString(308) & CStr(GetTableEntry(ValueTable, CurrentState, AppConfig.ModeHolder.LanguageIndex))
            LicenseForm.Opc_LicenciaMensajeLabel.Text = Data.ResultText

            ' SubmitLicenseForm rewrites the same labels from Data, and UpdateTrialCounter may
            ' then show the window; when reached from ConfigureLicenseForm, IsLicenseBlocked is
            ' already True and the counter returns without looping back.
            SubmitLicenseForm()
            UpdateTrialCounter()

        End Sub

        ''' <summary>
        ''' Fills the licence form with the current licence data.
        ''' </summary>
        Public Sub SubmitLicenseForm()

            Dim encoded As EncodeStringByte
            Dim dateText As String

            dateText = ""
            ' Initialises the structure that Fcn_EncTDes_Encrypt fills with Texto and ErrorFcn.
            Fcn_EncodeStringByteIni(encoded)

            Try
                LicenseForm.Opc_LicenciaNombreTextBox.Text = Data.ErrorText
                LicenseForm.Opc_LicenciaEmailTextBox.Text = Data.ContactEmail

                ' IsActivationNeeded is False only while the version index is set from Data.
                IsActivationNeeded = False
                LicenseForm.Opc_LicenciaTipoVersionComboBox.SelectedIndex = Data.SelectedVersionIndex
                IsActivationNeeded = True

                LicenseForm.Opc_LicenciaCodigoTextBox.Text = Data.Message

                ' IsErrorShown is True only while the serial box is rewritten; if encoding reports
                ' ErrorFcn, the box stays empty.
                IsErrorShown = True
                LicenseForm.Opc_LicenciaSerieTextBox.Text = ""
                If Data.LicenseKey <> "" Then
                    Encryptor.Fcn_EncTDes_Encrypt(AppConfig.ModeHolder.LanguageIndex, encoded, Data.LicenseKey)
                    If Not encoded.ErrorFcn Then
                        LicenseForm.Opc_LicenciaSerieTextBox.Text = encoded.Texto
                    End If
                End If
                IsErrorShown = False

                LicenseForm.Opc_LicenciaUsoEspecialVLabel.Visible = False
                LicenseForm.Opc_LicenciaUsoEspecialVLabel.Text = ""

                ' Zero keeps the special-use label hidden; ComboIndex 2, for example, shows
                ' LateBoundSource(1)(2) and selects item 2 of the admin combo while IsTrialActive
                ' is False.
                If Data.ComboIndex > 0 Then
                    LicenseForm.Opc_LicenciaUsoEspecialVLabel.Visible = True
                    LicenseForm.Opc_LicenciaUsoEspecialVLabel.Text = CStr(LateBoundSource(1)(Data.ComboIndex))
                    IsTrialActive = False
                    LicenseForm.Opc_AdminLicenciaUsoEspecialSerieComboBox.SelectedIndex = Data.ComboIndex
                    IsTrialActive = True
                End If

                ' Same date rule as RefreshLicenseStatus, but the separator is appended only when
                ' a date exists, so the value text stands alone otherwise.
                If Data.ExpiryDate <> DateTime.MinValue And IsDate(Data.ExpiryDate) Then
                    dateText = Data.ExpiryDate.ToString(StringLookup.GetString(14038))
                    If AppConfig.ModeHolder.LanguageIndex = 1 Then
                        dateText = Data.ExpiryDate.ToString(StringLookup.GetString(22512))
                    End If
                    dateText = dateText & StringLookup.GetString(308)
                End If

                LicenseForm.Opc_LicenciaValidezLabel.Visible = True
                LicenseForm.Opc_LicenciaValidezVLabel.Text = dateText & CStr(GetTableEntry(ValueTable, CurrentState, AppConfig.ModeHolder.LanguageIndex))
                ' The colour name stored for the state is turned into a colour by Color.FromName.
                LicenseForm.Opc_LicenciaMensajeLabel.ForeColor = Color.FromName(CStr(LabelTable(CurrentState)))
                LicenseForm.Opc_LicenciaMensajeLabel.Text = CStr(GetTableEntry(MessageTable, CurrentState, AppConfig.ModeHolder.LanguageIndex))

            Catch ex As Exception
                Dim message As String = StringLookup.GetString(22536)
                If AppConfig.ModeHolder.LanguageIndex = 1 Then message = StringLookup.GetString(22608)
                Mdl_General.Fcn_Mensajes(message, message & StringLookup.GetString(2614) & CStr(ex.HResult) & StringLookup.GetString(308) & ex.ToString(), 0, Nothing, Nothing, Nothing)
            End Try

        End Sub

        ''' <summary>
        ''' Loads the licence status messages, values and colours.
        ''' </summary>
        Public Sub LoadLicenseMessages()

            Dim suffixText As String
            Dim extraText As String

            suffixText = ""
            extraText = ""

            ' Rows 0 to 11 and columns 0 to 2 are allocated, but only rows 1 to 10 and language
            ' columns 0 and 1 are filled, so CurrentState must stay within 1 to 10.
            MessageTable = New String(11, 2) {}
            ValueTable = New String(11, 2) {}
            IndexTable = New Integer(11) {}
            LabelTable = New String(11) {}

            ' suffixText, chosen by language, is appended to the messages of states 3, 4, 6, 8, 9
            ' and 10.
            If AppConfig.ModeHolder.LanguageIndex = 0 Then
                suffixText = StringLookup.GetString(22672)
            End If
            If AppConfig.ModeHolder.LanguageIndex = 1 Then
                suffixText = StringLookup.GetString(22818)
            End If
            If extraText.Length > 0 Then
                suffixText = suffixText & StringLookup.GetString(308)
            End If

            ' Initial state until IsLicenseUsable sets one from a check.
            CurrentState = 7

            ' Resets most of the licence record to empty values; company and program names come
            ' from the configuration.
            Data.Delimiter = ChrW(0)
            Data.CompanyName = AppConfig.ModeHolder.CompanyName
            Data.ProgramName = AppConfig.ModeHolder.ProgramName
            Data.Email = ""
            Data.Address = ""
            Data.ErrorText = ""
            Data.ContactEmail = ""
            Data.SelectedVersionIndex = 0
            Data.Message = ""
            Data.LicenseKey = ""
            Data.Username = ""
            Data.ResultText = ""
            Data.ExpiryDate = DateTime.MinValue
            Data.Detail = ""
            Data.Serial = ""
            Data.Note = ""
            Data.ExtraInfo = ""
            Data.ActivationCode = ""
            Data.ProductCode = ""
            Data.SerialNumber = ""

            ' Each block fills one state row: IndexTable maps the row to itself, ValueTable gets
            ' the short value text and MessageTable the longer message for languages 0 and 1, and
            ' LabelTable the colour name.
            IndexTable(1) = 1
            SetTableEntry(ValueTable, 1, 0, StringLookup.GetString(22936))
            SetTableEntry(ValueTable, 1, 1, StringLookup.GetString(23026))
            LabelTable(1) = StringLookup.GetString(23118)
            SetTableEntry(MessageTable, 1, 0, StringLookup.GetString(23140))
            SetTableEntry(MessageTable, 1, 1, StringLookup.GetString(23390))

            IndexTable(2) = 2
            SetTableEntry(ValueTable, 2, 0, StringLookup.GetString(23602))
            SetTableEntry(ValueTable, 2, 1, StringLookup.GetString(23664))
            LabelTable(2) = StringLookup.GetString(23718)
            SetTableEntry(MessageTable, 2, 0, StringLookup.GetString(23732))
            SetTableEntry(MessageTable, 2, 1, StringLookup.GetString(24208))

            IndexTable(3) = 3
            SetTableEntry(ValueTable, 3, 0, StringLookup.GetString(24622))
            SetTableEntry(ValueTable, 3, 1, StringLookup.GetString(24676))
            LabelTable(3) = StringLookup.GetString(24720)
            SetTableEntry(MessageTable, 3, 0, StringLookup.GetString(24742) & suffixText)
            SetTableEntry(MessageTable, 3, 1, StringLookup.GetString(24842) & suffixText)

            IndexTable(4) = 4
            SetTableEntry(ValueTable, 4, 0, StringLookup.GetString(24908))
            SetTableEntry(ValueTable, 4, 1, StringLookup.GetString(24994))
            LabelTable(4) = StringLookup.GetString(25072)
            SetTableEntry(MessageTable, 4, 0, StringLookup.GetString(25102) & suffixText)
            SetTableEntry(MessageTable, 4, 1, StringLookup.GetString(25232) & suffixText)

            IndexTable(5) = 5
            SetTableEntry(ValueTable, 5, 0, StringLookup.GetString(25342))
            SetTableEntry(ValueTable, 5, 1, StringLookup.GetString(25438))
            LabelTable(5) = StringLookup.GetString(25528)
            SetTableEntry(MessageTable, 5, 0, StringLookup.GetString(25550))
            SetTableEntry(MessageTable, 5, 1, StringLookup.GetString(25690))

            IndexTable(6) = 6
            SetTableEntry(ValueTable, 6, 0, StringLookup.GetString(25808))
            SetTableEntry(ValueTable, 6, 1, StringLookup.GetString(25848))
            LabelTable(6) = StringLookup.GetString(25884)
            SetTableEntry(MessageTable, 6, 0, StringLookup.GetString(25908) & suffixText & extraText)
            SetTableEntry(MessageTable, 6, 1, StringLookup.GetString(26060) & suffixText & extraText)

            IndexTable(7) = 7
            SetTableEntry(ValueTable, 7, 0, StringLookup.GetString(26202))
            SetTableEntry(ValueTable, 7, 1, StringLookup.GetString(26252))
            ' State 7 reuses the colour of state 1.
            LabelTable(7) = StringLookup.GetString(23118)
            SetTableEntry(MessageTable, 7, 0, StringLookup.GetString(26294))
            SetTableEntry(MessageTable, 7, 1, StringLookup.GetString(26490))

            IndexTable(8) = 8
            SetTableEntry(ValueTable, 8, 0, StringLookup.GetString(26632))
            SetTableEntry(ValueTable, 8, 1, StringLookup.GetString(26674))
            LabelTable(8) = StringLookup.GetString(26708)
            SetTableEntry(MessageTable, 8, 0, StringLookup.GetString(26736) & suffixText & extraText)
            SetTableEntry(MessageTable, 8, 1, StringLookup.GetString(27014) & suffixText & extraText)

            IndexTable(9) = 9
            SetTableEntry(ValueTable, 9, 0, StringLookup.GetString(27272))
            SetTableEntry(ValueTable, 9, 1, StringLookup.GetString(27314))
            LabelTable(9) = StringLookup.GetString(27350)
            SetTableEntry(MessageTable, 9, 0, StringLookup.GetString(27372) & suffixText)
            SetTableEntry(MessageTable, 9, 1, StringLookup.GetString(27486) & suffixText)

            IndexTable(10) = 10
            SetTableEntry(ValueTable, 10, 0, StringLookup.GetString(27588))
            SetTableEntry(ValueTable, 10, 1, StringLookup.GetString(27612))
            LabelTable(10) = StringLookup.GetString(27636)
            SetTableEntry(MessageTable, 10, 0, StringLookup.GetString(27646) & suffixText & extraText)
            SetTableEntry(MessageTable, 10, 1, StringLookup.GetString(27904) & suffixText & extraText)

            LoadLicenseLists()

        End Sub

        ''' <summary>
        ''' Builds, reads or checks a licence key, depending on the mode.
        ''' </summary>
        Public Function ParseLicenseKey(mode As Integer, text As Object, ByRef key As String, ByRef versionIndex As Integer, ByRef days As Integer, ByRef expiry As DateTime, ByRef status As String, ByRef comboIndex As Integer) As Integer

            ' Mode 1 rebuilds a full key from the given key's fields, the selected version, days
            ' and special index and a start date; mode 2 builds the request code; mode 4 validates
            ' a stored key. Codes: 0 success, 1 prefix mismatch, 2 unreadable date, 3 other
            ' hardware, 5 Base64 failure or short key, 6 expired, 10 wrong length, and in mode 4
            ' levels 7 to 9. Any other mode returns 0.
            Dim result As Integer
            Dim encoded As EncodeStringByte
            Dim culture As CultureInfo
            Dim currentDate As DateTime
            Dim startDate As DateTime
            Dim code As Integer
            Dim level As Integer
            Dim nowText As String
            Dim checkKey As String
            Dim versionText As String
            Dim daysText As String
            Dim hardwareSerial As String
            Dim specialText As String
            Dim msgPrefix As String
            Dim activationCode As String
            Dim activationPart As String
            Dim partDate As String
            Dim partPrefix As String
            Dim partVersion As String
            Dim partDays As String
            Dim keyBody As String
            Dim partSerial As String
            Dim partSpecial As String

            culture = CultureInfo.InvariantCulture
            currentDate = DateTime.Now
            startDate = DateTime.MinValue
            code = -1
            level = 0
            msgPrefix = ""
            activationPart = ""
            keyBody = ""
            partSerial = ""
            partSpecial = ""

            Fcn_EncodeStringByteIni(encoded)

            msgPrefix = StringLookup.GetString(28134)
            If AppConfig.ModeHolder.LanguageIndex = 1 Then
                msgPrefix = StringLookup.GetString(28202)
            End If

            ' status and expiry are reset before any mode runs, so callers never see values from
            ' an earlier call; expiry then defaults to now plus days.
            status = ""
            expiry = DateTime.MinValue

            ' Version, days and special index are formatted with the repeated lookup character so
            ' they can be compared with the fields SplitLicenseKey cuts out of a key.
            versionText = versionIndex.ToString(StrDup(2, StringLookup.GetString(13736)))
            daysText = days.ToString(StrDup(4, StringLookup.GetString(13736)))
            specialText = comboIndex.ToString(StrDup(2, StringLookup.GetString(13736)))
            nowText = currentDate.ToString(StringLookup.GetString(13220))

            expiry = AddDaysSafe(currentDate, days)

            ' Only the last 10 characters of the hardware serial are kept, the width of the key's
            ' serial field; a 20-character serial keeps its characters 11 to 20, and a shorter one
            ' is used whole.
            hardwareSerial = GetHardwareSerial()
            If hardwareSerial.Length > 10 Then
                hardwareSerial = hardwareSerial.Substring(hardwareSerial.Length - 10)
            End If

            If mode = 1 Then

                LicenseForm.Opc_LicenciaSerieTextBox.Text = ""

                ' Mode 1 starts from the fields of the key passed in; a key that fails to split
                ' returns its code with nothing written to Data.
                code = SplitLicenseKey(key, keyBody, partPrefix, partVersion, partDays, partSerial, partDate, partSpecial, status)

                If code <> 0 Then
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End If

                ' A selected version that differs from the key's replaces it, updates Data and the
                ' combo, and reloads days from LateBoundTarget(2); passing -1 keeps the key's
                ' version.
                If versionIndex > -1 And partVersion <> versionText Then
                    partVersion = versionText
                    Data.SelectedVersionIndex = CInt(partVersion)
                    IsActivationNeeded = False
                    LicenseForm.Opc_LicenciaTipoVersionComboBox.SelectedIndex = CInt(partVersion)
                    IsActivationNeeded = True
                    days = CInt(LateBoundTarget(2)(Data.SelectedVersionIndex))
                End If

                ' Positive days replace the key's days field, and a non-negative comboIndex
                ' replaces its special field.
                If days > 0 And partDays <> daysText Then
                    partDays = daysText
                End If

                If comboIndex > -1 And partSpecial <> specialText Then
                    partSpecial = specialText
                    Data.ComboIndex = comboIndex
                End If

                ' An empty text means the licence starts now; otherwise the text must match the
                ' parse format exactly and is re-formatted to the key's date format, and a
                ' mismatch returns 2.
                If CStr(text) = "" Then
                    partDate = nowText
                    startDate = currentDate
                Else
                    Try
                        startDate = DateTime.ParseExact(CStr(text), StringLookup.GetString(13530), culture)
                        partDate = startDate.ToString(StringLookup.GetString(13220))
                    Catch ex As Exception
                        code = 2
                        status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                        result = code
                        Return result
                    End Try
                End If

                ' AddDaysSafe returns DateTime.MinValue if start date plus days leaves DateTime's
                ' range.
                expiry = AddDaysSafe(startDate, days)
                Data.ExpiryDate = expiry

                If partSpecial = "" Then
                    partSpecial = StrDup(2, StringLookup.GetString(13736))
                End If

                If CStr(text) = "" Then
                    text = nowText
                End If

                ' Data.Message gets the request code of the first four fields and key the full
                ' six-field key; with a prefix length of 3 and full-width fields, the decoded key
                ' is 3+2+4+10+8+2 = 29 characters.
                key = ConvertBase64(1, partPrefix & partVersion & partDays & partSerial)
                Data.Message = key

                key = ConvertBase64(1, partPrefix & partVersion & partDays & partSerial & partDate & partSpecial)

                ' In VB, = Nothing is also true for an empty string, so an empty encoding counts
                ' as failure code 5.
                If key = Nothing Then
                    code = 5
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End If

                Data.LicenseKey = key

                ' Splitting the new key again checks that it decodes and is long enough before it
                ' is shown.
                code = SplitLicenseKey(key, keyBody, partPrefix, partVersion, partDays, partSerial, partDate, partSpecial, status)

                If code <> 0 Then
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End If

                LicenseForm.Opc_LicenciaSerieTextBox.Text = ""
                ' The serial box shows the Encryptor's encoded form of the key, or stays empty if
                ' encoding reports an error.
                If key <> "" Then
                    Encryptor.Fcn_EncTDes_Encrypt(AppConfig.ModeHolder.LanguageIndex, encoded, key)
                    If Not encoded.ErrorFcn Then
                        LicenseForm.Opc_LicenciaSerieTextBox.Text = encoded.Texto
                    End If
                End If

                Data.LicenseKey = key
                Data.ComboIndex = CInt(partSpecial)

                code = 0
                result = code
                Return result

            ElseIf mode = 2 Then

                ' Request code: Base64 of the lower-cased prefix, version, days and hardware
                ' serial, the same four fields mode 1 puts in Data.Message, without date or
                ' special part.
                key = ConvertBase64(1, AppConfig.LicensePrefix.ToLower() & versionText & daysText & hardwareSerial)

                ' Success sets expiry to now plus days; an empty or failed encoding returns 5.
                If key <> Nothing Then
                    expiry = AddDaysSafe(currentDate, days)
                    code = 0
                    result = code
                    Return result
                End If

                code = 5
                status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                result = code
                Return result

            ElseIf mode = 4 Then

                ' Mode 4 checks in order: split, version sync, body length, special level, date,
                ' prefix, hardware serial, encoding, expiry, and the first failure returns its
                ' code.
                code = SplitLicenseKey(key, keyBody, partPrefix, partVersion, partDays, partSerial, partDate, partSpecial, status)

                If code <> 0 Then
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End If

                ' A key whose version differs from the selected one moves the selection to the
                ' key's version, with IsActivationNeeded False during the change.
                If versionIndex > -1 And partVersion <> versionText Then
                    Data.SelectedVersionIndex = CInt(partVersion)
                    IsActivationNeeded = False
                    LicenseForm.Opc_LicenciaTipoVersionComboBox.SelectedIndex = CInt(partVersion)
                    IsActivationNeeded = True
                End If

                hardwareSerial = GetHardwareSerial()
                If hardwareSerial.Length > 10 Then
                    hardwareSerial = hardwareSerial.Substring(hardwareSerial.Length - 10)
                End If

                If keyBody = Nothing Then
                    code = 10
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End If

                level = 0
                partSpecial = StrDup(2, StringLookup.GetString(13736))
                comboIndex = 0

                ' Only a body of prefix length plus 26 characters, which carries date and special
                ' fields, passes; with a prefix length of 3 that is 29, so a 19-character request
                ' code returns 10.
                If keyBody.Length <> KeyLayout.PrefixLength + 2 + 4 + 10 + 8 + 2 Then
                    code = 10
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End If

                ' The three lookup values map to levels 7, 8 and 9, which return before the
                ' prefix, serial and expiry checks; IsLicenseUsable then turns 7 into state 1, 8
                ' into 8 and 9 into 10.
                If partSpecial = StringLookup.GetString(13506) Or partSpecial = StringLookup.GetString(13514) Or partSpecial = StringLookup.GetString(13522) Then
                    comboIndex = CInt(partSpecial)
                    If partSpecial = StringLookup.GetString(13506) Then level = 7
                    If partSpecial = StringLookup.GetString(13514) Then level = 8
                    If partSpecial = StringLookup.GetString(13522) Then level = 9
                End If

                ' The first prefix length plus 16 characters, prefix through serial, are
                ' re-encoded and shown as the activation code.
                activationPart = keyBody.Substring(0, KeyLayout.PrefixLength + 2 + 4 + 10)
                activationCode = ConvertBase64(1, activationPart)
                LicenseForm.Opc_LicenciaCodigoTextBox.Text = activationCode

                Try
                    ' The key's eight-character date must parse in the key date format, or 2 is
                    ' returned.
                    startDate = DateTime.ParseExact(partDate, StringLookup.GetString(13220), culture)
                Catch ex As Exception
                    code = 2
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End Try

                ' Expiry is set before the remaining checks, so callers receive it even when the
                ' key later fails.
                expiry = AddDaysSafe(startDate, CInt(partDays))

                If level <> 0 Then
                    result = level
                    Return result
                End If

                ' The comparison is case-sensitive against the lower-cased configured prefix; a
                ' mismatch returns 1.
                If keyBody.Substring(0, KeyLayout.PrefixLength) <> AppConfig.LicensePrefix.ToLower() Then
                    code = 1
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End If

                ' A key for other hardware fails with 3, except in admin mode, where a message is
                ' shown and validation continues.
                If partSerial <> hardwareSerial Then
                    If Not AppConfig.IsAdminMode Then
                        code = 3
                        status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                        result = code
                        Return result
                    End If
                    msgPrefix = StringLookup.GetString(28292)
                    If AppConfig.ModeHolder.LanguageIndex = 1 Then
                        msgPrefix = StringLookup.GetString(28374)
                    End If
                    Mdl_General.Fcn_Mensajes(msgPrefix, msgPrefix, 3, Nothing, Nothing, Nothing)
                End If

                checkKey = ConvertBase64(1, AppConfig.LicensePrefix.ToLower() & partVersion & partDays & hardwareSerial & partDate & partSpecial)

                If checkKey = Nothing Then
                    code = 5
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End If

                ' A start date plus days earlier than now returns 6; a 30-day key started 31 days
                ' ago, for example, has expired.
                If expiry < currentDate Then
                    code = 6
                    status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                    result = code
                    Return result
                End If

                code = 0
                result = code
                Return result

            End If

            ' Modes other than 1, 2 and 4 reach here with result still 0.
            Return result

        End Function

        ''' <summary>
        ''' Splits a licence key into its parts.
        ''' </summary>
        Public Function SplitLicenseKey(key As Object, ByRef keyBody As String, ByRef prefix As String, ByRef version As String, ByRef days As String, ByRef serial As String, ByRef datePart As String, ByRef special As String, ByRef status As String) As Integer

            ' Decodes the Base64 key and cuts the body at fixed offsets: prefix, version 2, days
            ' 4, serial 10 and, only when the body is exactly prefix length plus 26, date 8 and
            ' special 2. A body that cannot be decoded or is shorter than prefix length plus 16
            ' returns 5 and shows a red admin status. A request-code-length body yields an empty
            ' date and the default special value.
            Dim result As Integer
            Dim code As Integer
            Dim msgPrefix As String

            code = 0
            msgPrefix = ""
            keyBody = ConvertBase64(2, key)

            If keyBody = Nothing Then
                code = 5
                status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                LicenseForm.Opc_AdminLicenciaStatusCodigoVLabel.ForeColor = Color.Red
                LicenseForm.Opc_AdminLicenciaStatusCodigoVLabel.Text = StringLookup.GetString(28456)
                result = code
                Return result
            End If

            If keyBody.Length < KeyLayout.PrefixLength + 2 + 4 + 10 Then
                code = 5
                status = msgPrefix & StringLookup.GetString(28268) & code.ToString() & StringLookup.GetString(28286)
                LicenseForm.Opc_AdminLicenciaStatusCodigoVLabel.ForeColor = Color.Red
                LicenseForm.Opc_AdminLicenciaStatusCodigoVLabel.Text = StringLookup.GetString(28456)
                result = code
                Return result
            End If

            prefix = keyBody.Substring(0, KeyLayout.PrefixLength)
            version = keyBody.Substring(KeyLayout.PrefixLength, 2)
            Dim versionNumber As Integer = CInt(version)
            days = keyBody.Substring(KeyLayout.PrefixLength + 2, 4)
            serial = keyBody.Substring(KeyLayout.PrefixLength + 2 + 4, 10)
            ' Defaults that stand when the body carries no date and special fields.
            special = StrDup(2, StringLookup.GetString(13736))
            datePart = ""

            If keyBody.Length = KeyLayout.PrefixLength + 2 + 4 + 10 + 8 + 2 Then
                datePart = keyBody.Substring(KeyLayout.PrefixLength + 2 + 4 + 10, 8)
                special = keyBody.Substring(KeyLayout.PrefixLength + 2 + 4 + 10 + 8, 2)
            End If

            result = code
            Return result

        End Function

        ''' <summary>
        ''' Adds days, possibly negative, and returns DateTime.MinValue instead of throwing when the
        ''' result leaves DateTime's range; DateTime.MaxValue plus 1 day, for example, gives
        ''' MinValue.
        ''' </summary>
        Public Function AddDaysSafe(value As DateTime, days As Integer) As DateTime

            Dim result As DateTime
            Dim newDate As DateTime

            newDate = DateTime.MinValue

            Try
                If IsDate(value) Then
                    newDate = value.AddDays(days)
                End If
            Catch ex As Exception
                result = newDate
                Return result
            End Try

            result = newDate
            Return result

        End Function

        ''' <summary>
        ''' Mode 2 reads the text as year (4 digits) then month, day, hour, minute and second (2
        ''' each) and returns the DateTime in the current culture's default format; shorter text or
        ''' out-of-range parts throw to the caller. Only mode 2 sets the returned text.
        ''' </summary>
        Private Function FormatKeyDate(mode As Integer, text As Object) As String

            Dim parts As DateParts
            Dim result As String
            Dim currentDate As DateTime

            result = ""

            If mode = 1 Then
                currentDate = DateTime.Now
                parts.FormattedDate = currentDate.ToString(StringLookup.GetString(28492))
            End If

            If mode = 2 Then
                parts.Year = CInt(CStr(text).Substring(0, 4))
                parts.Month = CInt(CStr(text).Substring(4, 2))
                parts.Day = CInt(CStr(text).Substring(6, 2))
                parts.Hour = CInt(CStr(text).Substring(8, 2))
                parts.Minute = CInt(CStr(text).Substring(10, 2))
                parts.Second = CInt(CStr(text).Substring(12, 2))
                parts.Value = New DateTime(parts.Year, parts.Month, parts.Day, parts.Hour, parts.Minute, parts.Second)
                result = parts.Value.ToString()
            End If

            Return result

        End Function

        ''' <summary>
        ''' Mode 1 encodes the text as UTF-8 and returns Base64, mode 2 reverses that. Invalid
        ''' Base64, a value CStr cannot convert, or any other mode returns Nothing; empty input
        ''' encodes to an empty string, which callers' = Nothing tests also treat as failure.
        ''' </summary>
        Public Function ConvertBase64(mode As Integer, value As Object) As String

            Dim result As String
            Dim bufferData As Byte()

            Try
                If mode = 1 Then
                    bufferData = Encoding.UTF8.GetBytes(CStr(value))
                    result = Convert.ToBase64String(bufferData)
                ElseIf mode = 2 Then
                    bufferData = Convert.FromBase64String(CStr(value))
                    result = Encoding.UTF8.GetString(bufferData)
                End If
            Catch ex As Exception
                result = Nothing
            End Try

            Return result

        End Function

        ''' <summary>
        ''' Runs the WMI query and returns the named property of the first result only; no result or
        ''' any exception gives an empty string.
        ''' </summary>
        Public Function GetHardwareSerial() As String

            Dim serial As String = ""

            Try
                Dim searcher As New ManagementObjectSearcher(StringLookup.GetString(28524), StringLookup.GetString(28548))

                For Each board As ManagementObject In searcher.Get()
                    serial = CStr(board(StringLookup.GetString(28634)))
                    Exit For
                Next
            Catch ex As Exception
            End Try

            Return serial

        End Function

        ''' <summary>
        ''' Returns a new random GUID in its default hyphenated text form.
        ''' </summary>
        Private Function CreateSessionId() As String
            Return Guid.NewGuid().ToString()
        End Function

        ''' <summary>
        ''' Sets the licence state from a check result.
        ''' </summary>
        Public Function IsLicenseUsable(state As Object) As Boolean

            ' Maps a ParseLicenseKey result to CurrentState: 0 gives 2, 6 gives 6, 7 gives 1, 8
            ' gives 8, 9 gives 10, and any other value leaves 9. Results 0 and 7 stop the timer
            ' and make the form fields read-only outside admin mode. Returns True exactly when
            ' LicenseType ends as 2.
            Dim elapsedDays As Integer
            Dim isAhead As Boolean
            Dim isNew As Boolean
            Dim result As Boolean

            result = False
            CurrentState = 9

            If state <> 0 Then
                If state = 6 Then CurrentState = 6
                If state = 7 Then CurrentState = 1
                If state = 8 Then CurrentState = 8
                If state = 9 Then CurrentState = 10
            End If

            ' The Try covers a timer that has not been created yet.
            If state = 0 Or CurrentState = 1 Then

                If state = 0 Then CurrentState = 2

                isTimerStarted = False

                Try
                    checkTimer.Enabled = False
                Catch ex As Exception
                End Try

                LicenseForm.Opc_LicenciaNombreTextBox.ReadOnly = CBool(IIf(AppConfig.IsAdminMode, False, True))
                LicenseForm.Opc_LicenciaEmailTextBox.ReadOnly = CBool(IIf(AppConfig.IsAdminMode, False, True))
                LicenseForm.Opc_LicenciaTipoVersionComboBox.Enabled = CBool(IIf(AppConfig.IsAdminMode, True, False))
                LicenseForm.Opc_LicenciaCodigoTextBox.ReadOnly = CBool(IIf(AppConfig.IsAdminMode, False, True))
                LicenseForm.Opc_LicenciaSerieTextBox.ReadOnly = CBool(IIf(AppConfig.IsAdminMode, False, True))

            End If

            ' LicenseType 0 for states 1 and 2 switches the reminder counter off; those states
            ' also call CheckRegistryLicense in mode 2.
            LicenseType = 0

            If CurrentState = 2 Or CurrentState = 1 Then
                CheckRegistryLicense(2, elapsedDays, isAhead, isNew)
            End If

            ' All other states count as trial: LicenseType 1, raised to 2 with state 10 when the
            ' stored first-run record is old enough or ahead of the clock. Result 5, for example,
            ' gives state 9 and, with 40 of 30 days gone, state 10.
            If Not (CurrentState = 2 Or CurrentState = 1) Then
                LicenseType = 1
                If CheckRegistryLicense(1, elapsedDays, isAhead, isNew) Then
                    result = True
                    LicenseType = 2
                    CurrentState = 10
                End If
            End If

            ' States 8 and 10 always end with LicenseType 2 and a True result; the stored record
            ' is read again here.
            If CurrentState = 8 Or CurrentState = 10 Then
                result = True
                LicenseType = 2
                If CheckRegistryLicense(1, elapsedDays, isAhead, isNew) Then
                    CurrentState = 10
                End If
            End If

            Return result

        End Function

        ''' <summary>
        ''' Counts the checks and starts the check timer.
        ''' </summary>
        Public Function UpdateTrialCounter() As Integer

            ' Counts reminder checks, creates the check timer once and calls ConfigureLicenseForm
            ' when a check is due; always returns 0.
            Dim result As Integer
            Dim currentTime As DateTime
            Dim value As Integer
            Dim elapsedSeconds As Double
            Dim elapsed As TimeSpan

            currentTime = DateTime.Now
            value = 0
            elapsedSeconds = 0

            ' Admin mode and accepted licences stop the timer and clear the started and limit
            ' flags.
            If AppConfig.IsAdminMode Or LicenseType = 0 Then
                isTimerStarted = False
                limitReached = False
                Try
                    checkTimer.Enabled = False
                Catch ex As Exception
                End Try
                result = value
                Return result
            End If

            If lastCheckTime = DateTime.MinValue Then
                lastCheckTime = currentTime
            End If

            elapsed = currentTime.Subtract(lastCheckTime)
            elapsedSeconds = elapsed.TotalSeconds

            ' Throttle for LicenseType 1: after the first counted check and while tickCount is
            ' below maxTicks, calls closer than the wait are ignored. With firstWaitSeconds 60 and
            ' tickCount 1, a call 30 seconds later returns at once; from maxTicks on, every call
            ' counts.
            If (LicenseType <> 2 And tickCount < maxTicks) And (tickCount > 0 And elapsedSeconds < IIf(Not limitReached, firstWaitSeconds, nextWaitSeconds)) Then
                result = value
                Return result
            End If

            ' The timer is created once per started period; SynchronizingObject makes Elapsed run
            ' on the form's thread, so OnCheckTimerElapsed can touch the form.
            If Not isTimerStarted Then
                isTimerStarted = True
                LastTickTime = DateTime.Now
                checkTimer = New System.Timers.Timer(checkInterval)
                checkTimer.SynchronizingObject = LicenseForm
                AddHandler checkTimer.Elapsed, AddressOf OnCheckTimerElapsed
                checkTimer.Enabled = timerEnabled
            End If

            ' While the window is already shown and blocked, the call only recentres it and is not
            ' counted.
            If IsFormReady And IsLicenseBlocked Then
                LastTickTime = DateTime.Now
                Mdl_General.Fcn_FormCentra(LicenseForm)
                result = value
                Return result
            End If

            tickCount = tickCount + 1
            lastCheckTime = currentTime

            ' limitReached is set once tickCount passes maxTicks, for LicenseType 1 only.
            If tickCount > maxTicks And LicenseType <> 2 Then
                limitReached = True
            End If

            ConfigureLicenseForm()

            result = value
            Return result

        End Function

        ''' <summary>
        ''' Runs on the form's thread through SynchronizingObject; for LicenseType 2, or once more
        ''' than checkInterval seconds have passed since LastTickTime, it resets LastTickTime and
        ''' re-runs the counter.
        ''' </summary>
        Public Sub OnCheckTimerElapsed(sender As Object, e As Object)

            Dim currentTime As DateTime
            Dim elapsedSeconds As Double
            Dim elapsed As TimeSpan

            currentTime = DateTime.Now
            elapsedSeconds = 0
            elapsed = currentTime.Subtract(LastTickTime)
            elapsedSeconds = elapsed.TotalSeconds

            If LicenseType = 2 Or elapsedSeconds > checkInterval Then
                LastTickTime = DateTime.Now
                UpdateTrialCounter()
            End If

        End Sub

        ''' <summary>
        ''' Lays out and shows the licence form.
        ''' </summary>
        Public Sub ConfigureLicenseForm()

            ' Shows the licence window sized for admin mode, 783 wide with the code panel and save
            ' button enabled, or user mode, 361 wide with save disabled in state 2, then refreshes
            ' its content.
            Dim linkFont As Font

            ' An already shown window is only recentred.
            If IsLicenseBlocked Then
                Mdl_General.Fcn_FormCentra(LicenseForm)
                Exit Sub
            End If

            If AppConfig.IsAdminMode Then
                LicenseForm.Width = 783
                LicenseForm.Opc_LicenciaAdminCodigoPanel.Visible = True
                LicenseForm.Opc_LicenciaGuardarButton.Enabled = True
            Else
                LicenseForm.Opc_LicenciaAdminCodigoPanel.Visible = False
                LicenseForm.Width = 361
                If CurrentState = 2 Then
                    LicenseForm.Opc_LicenciaGuardarButton.Enabled = False
                End If
            End If

            LicenseForm.Height = 371
            Mdl_General.Fcn_FormCentra(LicenseForm)

            linkFont = New Font(LicenseForm.Opc_ProgramaComprarLinkLabel.Font, FontStyle.Underline)
            LicenseForm.Opc_ProgramaComprarLinkLabel.Font = linkFont

            ' Both flags are set before RefreshLicenseStatus so that its call to
            ' UpdateTrialCounter stops at the blocked check instead of calling back into this
            ' method.
            IsFormReady = True
            IsLicenseBlocked = True

            LicenseForm.Visible = True
            LicenseForm.TopMost = True

            RefreshLicenseStatus()

        End Sub

        ''' <summary>
        ''' Reads or writes the stored licence date and checks its days.
        ''' </summary>
        Public Function CheckRegistryLicense(mode As Integer, ByRef elapsedDays As Integer, ByRef isAhead As Boolean, ByRef isNew As Boolean) As Boolean

            ' Mode 1 reads the stored first-run date and returns True when it is at least
            ' Reg_DiasLic days old or later than the clock, setting isAhead in that case; if no
            ' record can be read, the current time is written and isNew set. Mode 2 calls the
            ' record helper with operation 5 and returns False.
            Dim culture As CultureInfo
            Dim currentDate As DateTime
            Dim storedDate As DateTime
            Dim result As Boolean
            Dim nowText As String
            Dim storedText As String

            culture = CultureInfo.InvariantCulture
            currentDate = DateTime.Now
            result = False
            nowText = ""
            storedText = ""
            isAhead = False
            isNew = False

            nowText = currentDate.ToString(StringLookup.GetString(13220))

            If mode = 1 Then
                If DocumentFileHelper.AccessLicenseRecord(AppConfig.ModeHolder.LanguageIndex, 2, Cls_Remotes.Rfl_Remote.Reg_Formato, Cls_Remotes.Rfl_Remote.Reg_Rama, Cls_Remotes.Rfl_Remote.Reg_SubRama, Cls_Remotes.Rfl_Remote.Reg_Empresa, Cls_Remotes.Rfl_Remote.Reg_Programa, Cls_Remotes.Rfl_Remote.Reg_ClaveLic, storedText) Then

                    isNew = False
                    ' The stored text must match the key date format; a mismatch throws to the
                    ' caller.
                    storedDate = DateTime.ParseExact(storedText, StringLookup.GetString(13220), culture)

                    If storedDate < currentDate Then
                        ' CInt rounds the day count, so 29.6 days becomes 30 and, with Reg_DiasLic
                        ' 30, returns True.
                        elapsedDays = CInt((currentDate - storedDate).TotalDays)
                        If elapsedDays >= Cls_Remotes.Rfl_Remote.Reg_DiasLic Then
                            result = True
                        End If
                    End If

                    If storedDate > currentDate Then
                        result = True
                        isAhead = True
                    End If

                Else
                    isNew = True
                    storedText = nowText
                    DocumentFileHelper.AccessLicenseRecord(AppConfig.ModeHolder.LanguageIndex, 1, Cls_Remotes.Rfl_Remote.Reg_Formato, Cls_Remotes.Rfl_Remote.Reg_Rama, Cls_Remotes.Rfl_Remote.Reg_SubRama, Cls_Remotes.Rfl_Remote.Reg_Empresa, Cls_Remotes.Rfl_Remote.Reg_Programa, Cls_Remotes.Rfl_Remote.Reg_ClaveLic, storedText)
                End If
            End If

            If mode = 2 Then
                DocumentFileHelper.AccessLicenseRecord(AppConfig.ModeHolder.LanguageIndex, 5, Cls_Remotes.Rfl_Remote.Reg_Formato, Cls_Remotes.Rfl_Remote.Reg_Rama, Cls_Remotes.Rfl_Remote.Reg_SubRama, Cls_Remotes.Rfl_Remote.Reg_Empresa, Cls_Remotes.Rfl_Remote.Reg_Programa, Cls_Remotes.Rfl_Remote.Reg_ClaveLic, storedText)
            End If

            Return result

        End Function

        Public Function ShowLicenseMessage(mode As Integer, Optional statusLabel As Label = Nothing, Optional detailBox As RichTextBox = Nothing) As Boolean

            ' Clears the label, then returns True with no message unless LicenseType is 2; in that
            ' case writes the text for mode 0 or 1 to the label and box and returns False.
            Dim result As Boolean
            Dim message As String

            If statusLabel IsNot Nothing Then
                statusLabel.Text = ""
            End If

            If LicenseType <> 2 Then
                result = True
                Return result
            End If

            If mode = 0 Then
                message = StringLookup.GetString(28646)
            End If
            If mode = 1 Then
                message = StringLookup.GetString(28728)
            End If

            If statusLabel IsNot Nothing Then
                statusLabel.Text = message
            End If

            If detailBox IsNot Nothing Then
                detailBox.Text = message
            End If

            result = False
            Return result

        End Function

        Public Function DeserializeLicenseData(stream As Object, Optional statusLabel As Label = Nothing, Optional detailBox As RichTextBox = Nothing, Optional extraBox As RichTextBox = Nothing) As LicenseData

            ' Reads one LicenseData through the restricting binder; on any failure sets
            ' DocumentFileHelper.HasError, reports, closes the stream and returns a LicenseData
            ' with default values. On success the stream stays open for the caller.
            Dim result As LicenseData
            Dim formatter As New BinaryFormatter()
            formatter.Binder = New LicenseDataBinder()

            Try
                result = CType(formatter.Deserialize(CType(stream, Stream)), LicenseData)
            Catch ex As Exception
                DocumentFileHelper.HasError = True
                Dim message As String = StringLookup.GetString(28822) & AppConfig.PathSettings.ProgramName
                If AppConfig.ModeHolder.LanguageIndex = 1 Then
                    message = StringLookup.GetString(28880) & AppConfig.PathSettings.ProgramName
                End If
                Mdl_General.Fcn_Mensajes(message, message & StringLookup.GetString(2614) & CStr(ex.HResult) & StringLookup.GetString(308) & ex.ToString(), 6, statusLabel, detailBox, extraBox)
                CType(stream, Stream).Close()
            End Try

            Return result

        End Function

        Public Function SerializeLicenseData(stream As Object, licenseValues As LicenseData, Optional statusLabel As Label = Nothing, Optional detailBox As RichTextBox = Nothing, Optional extraBox As RichTextBox = Nothing) As Boolean

            ' Writes licenseValues with BinaryFormatter and returns True, leaving the stream open;
            ' on failure it reports, closes the stream and returns False.
            Dim result As Boolean
            Dim formatter As BinaryFormatter

            formatter = New BinaryFormatter()

            Try
                formatter.Serialize(CType(stream, Stream), licenseValues)
            Catch ex As Exception
                Dim message As String = StringLookup.GetString(28946) & AppConfig.PathSettings.ProgramName
                If AppConfig.ModeHolder.LanguageIndex = 1 Then
                    message = StringLookup.GetString(29030) & AppConfig.PathSettings.ProgramName
                End If
                Mdl_General.Fcn_Mensajes(message, message & StringLookup.GetString(2614) & CStr(ex.HResult) & StringLookup.GetString(308) & ex.ToString(), 6, statusLabel, detailBox, extraBox)
                CType(stream, Stream).Close()
                result = False
                Return result
            End Try

            result = True
            Return result

        End Function

    End Module
End Namespace
