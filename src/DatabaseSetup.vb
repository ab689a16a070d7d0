''' <summary>
''' Builds the program's SQLite database on first run and fills it with default settings.
''' CreateTablesIfMissing checks for one key through Database.ExistsByKey and, only when that key is
''' absent, opens a connection and runs a fixed sequence of decoded SQL commands, logging a line to
''' AppSettings.ErrorLog before returning True. SeedDefaultSettings runs one decoded command on its
''' own connection, then writes a long list of entries through Database between BeginThreeParamBatch
''' and CommitBatch(False). Several seeded values come from live state: the version text, stored
''' path, language name, Documents folder, today's date and the geometry of MainForm and
''' ResultsWindow. On any exception, both methods show a message box and end the process instead of
''' returning.
''' </summary>
Friend Module DatabaseSetup
    ''' <summary>
    ''' Returns False without running any command when ExistsByKey reports the key present, and True
    ''' once every command has run. It never returns after a failure, because the Catch ends the
    ''' process, so a caller that gets a return value can treat it as success.
    ''' </summary>
    Public Function CreateTablesIfMissing() As Boolean

        Try
            ' This existence check is the only thing that stops the command sequence from running
            ' a second time on a database that has already been set up.
            If Database.ExistsByKey(StringDecoder.Decode(-151159265)) Then
                CreateTablesIfMissing = False
                Return CreateTablesIfMissing
            End If

            ' One connection and one command object serve all seventeen statements, and only
            ' CommandText changes between executions. The Using blocks dispose both, even when a
            ' statement throws.
            Using cn As New SQLite.SQLiteConnection(Database.ConnectionString)
                cn.Open()
                Using cmd = cn.CreateCommand

                    ' The statements run strictly in this order, each finishing before the next
                    ' CommandText is set. If one throws, the remaining statements are skipped and
                    ' control goes to the Catch, so keep any statement that relies on another
                    ' after it when inserting or reordering.
                    cmd.CommandText = StringDecoder.Decode(-151159061)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151159714)
                    cmd.ExecuteNonQuery()


                    cmd.CommandText = StringDecoder.Decode(-151166149)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151166074)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151166312)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151166669)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151166516)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151166585)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151166912)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151166968)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151166730)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151166786)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151165057)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151165176)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151164978)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151165041)
                    cmd.ExecuteNonQuery()

                    cmd.CommandText = StringDecoder.Decode(-151165369)
                    cmd.ExecuteNonQuery()

                End Using
            End Using

            ' The log line is appended only after both Using blocks have closed, so it records a
            ' sequence that completed. Nothing is logged when the key already existed.
            AppSettings.ErrorLog.AppendLine(StringDecoder.Decode(-151165209))

            CreateTablesIfMissing = True
            Return CreateTablesIfMissing
        Catch Ex As Exception
            ' The decoded prefix is joined directly to the exception message. End then stops the
            ' whole process, so no caller ever sees False or an exception from a failed setup.
            MsgBox(StringDecoder.Decode(-151165236) & Ex.Message)
            End
        End Try
    End Function

    ''' <summary>
    ''' Values that depend on the current run, namely AppInfo.VersionText, AppSettings.StoredPath,
    ''' AppSettings.LanguageName, the Documents folder, today's date and translated texts, are
    ''' captured when seeding runs rather than when they are read back.
    ''' </summary>
    Public Sub SeedDefaultSettings()
        Try
            ' This single command runs to completion, and its connection is disposed, before
            ' BeginThreeParamBatch is called, so it stands apart from the calls that follow.
            Using cn As New SQLite.SQLiteConnection(Database.ConnectionString)
                cn.Open()
                Using cmd = cn.CreateCommand

                    cmd.CommandText = StringDecoder.Decode(-151165278)
                    cmd.ExecuteNonQuery()

                End Using
            End Using
            ' Every call after this passes three arguments: a decoded key string, a number, and
            ' either a string or Nothing. The list ends with CommitBatch(False), and an exception
            ' anywhere in between skips that call and lands in the Catch.
            Database.BeginThreeParamBatch()

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165297), 0, AppInfo.VersionText)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165283), 0, AppSettings.StoredPath)

            ' Every row in this list that passes a string passes 0 as its number. Rows with a
            ' nonzero number, such as -1, 1, 2, 90, 100 or a colour, all pass Nothing as their
            ' text.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165590), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165572), 0, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165617), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165603), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165664), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165645), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165689), 0, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165459), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165456), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165477), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165526), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165508), -1, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165568), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151140575), 0, AppSettings.LanguageName)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165551), 1, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165842), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165840), 0, Nothing)


            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165887), -1, Nothing)
            ' Path.Combine joins the user's Documents folder, resolved at seeding time, with a
            ' decoded name, and the full combined path is what gets stored.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165871), 0, System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), StringDecoder.Decode(-151165917)))

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165949), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165934), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165703), 0, Nothing)

            ' 262144000 is 250 × 1024 × 1024, so the limit is counted in binary megabytes. A limit
            ' of 100MB, for example, would be written as 104857600.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165745), 262144000, Nothing) '250MB
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165731), 1000000, Nothing)
            ' This row passes String.Empty rather than Nothing, unlike most rows. How the two are
            ' stored differently is up to ExecuteStringDecimalString.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165782), 0, String.Empty)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165762), 0, StringDecoder.Decode(-151165822))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151165803), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164057), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164087), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164070), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164125), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164105), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164133), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163921), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163919), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163943), 0, Nothing)
            ' The same decoded text is seeded under this key and under four of the six keys
            ' written after it. The row directly after this one passes Nothing instead.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163986), 0, StringDecoder.Decode(-151144256))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163980), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164004), 0, StringDecoder.Decode(-151144256))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164315), 0, StringDecoder.Decode(-151144256))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164299), 0, StringDecoder.Decode(-151144256))

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164348), 0, StringDecoder.Decode(-151144256))
            ' Both font rows serialise a new 10-point Font of the same decoded family through
            ' ProfileStore.FontToString. They differ only in style: Regular here and Strikeout in
            ' the next row.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164373), 0, ProfileStore.FontToString(New Drawing.Font(StringDecoder.Decode(-151145641), 10, Drawing.FontStyle.Regular)))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164360), 0, ProfileStore.FontToString(New Drawing.Font(StringDecoder.Decode(-151145641), 10, Drawing.FontStyle.Strikeout)))
            ' Colours are stored as ToArgb integers in the numeric slot. White packs to -1,
            ' because alpha, red, green and blue are all 255, which is the same number many other
            ' rows use. LightBlue is negative as well, because its alpha byte is 255.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164402), Drawing.Color.White.ToArgb, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164400), Drawing.Color.LightBlue.ToArgb, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164190), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164174), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164220), 100, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164202), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164232), 2, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164275), 0, Nothing)
            ' Now.Date drops the time of day, so this row and the first row of the next group both
            ' get midnight of the seeding day, converted by AppUtils.ToUnixTime.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164261), AppUtils.ToUnixTime(Now.Date), Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164567), AppUtils.ToUnixTime(Now.Date), Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164569), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164605), 90, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164625), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164664), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164641), 0, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164441), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164477), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164500), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164483), 0, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164534), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164517), 0, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164821), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164805), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164853), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164838), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164883), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164917), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164898), 0, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164701), 1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164726), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164760), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164742), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164787), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151164784), 1, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163015), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163058), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163049), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163075), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163131), 0, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151162904), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151162881), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151162940), 1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151162962), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151162999), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151162981), -1, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163283), -1, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163266), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163300), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163334), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163365), 0, Nothing)

            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163167), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163145), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163171), 0, Nothing)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163217), -1, Nothing)
            ' Location and size are read from the live forms, so MainForm and ResultsWindow must
            ' already be constructed when seeding runs. Both values are written as text, two
            ' numbers joined by the same separator string. Whatever reads them back must split on
            ' that separator.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163214), 0, AppContext.Forms.MainForm.Location.X & StringDecoder.Decode(-151150380) & AppContext.Forms.MainForm.Location.Y)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163258), 0, AppContext.Forms.MainForm.Size.Width & StringDecoder.Decode(-151150380) & AppContext.Forms.MainForm.Size.Height)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163242), -1, Nothing)
            ' The results window uses the same X-then-Y and Width-then-Height layout and the same
            ' separator as the main window rows above, so one parsing routine fits all four rows.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163522), 0, AppContext.Forms.ResultsWindow.Location.X & StringDecoder.Decode(-151150380) & AppContext.Forms.ResultsWindow.Location.Y)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163577), 0, AppContext.Forms.ResultsWindow.Size.Width & StringDecoder.Decode(-151150380) & AppContext.Forms.ResultsWindow.Size.Height)
            ' From this row to the end, every number is 0 and the text is either a decoded
            ' constant or a translation.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163608), 0, StringDecoder.Decode(-151148896))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163597), 0, String.Empty)
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163617), 0, Nothing)
            ' Translate is called with a numeric id and two empty strings. The stored text is
            ' whatever it returns for the language active when seeding runs.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163422), 0, AppSettings.Translate(197, String.Empty, String.Empty))
            ' From here to the end, the rows alternate: a translated text, then a decoded
            ' constant.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163447), 0, StringDecoder.Decode(-151163426))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163503), 0, AppSettings.Translate(198, String.Empty, String.Empty))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163804), 0, StringDecoder.Decode(-151163827))
            ' This row joins two translations, ids 198 and 478, with a decoded separator string.
            ' Id 198 is also stored on its own two rows above.
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163851), 0, AppSettings.Translate(198, String.Empty, String.Empty) & StringDecoder.Decode(-151147003) & AppSettings.Translate(478, String.Empty, String.Empty))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151163880), 0, StringDecoder.Decode(-151163679))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151170193), 0, AppSettings.Translate(195, String.Empty, String.Empty))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151170190), 0, StringDecoder.Decode(-151170213))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151170279), 0, AppSettings.Translate(196, String.Empty, String.Empty))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151170068), 0, StringDecoder.Decode(-151170059))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151170117), 0, AppSettings.Translate(199, String.Empty, String.Empty))
            Database.ExecuteStringDecimalString(StringDecoder.Decode(-151170162), 0, StringDecoder.Decode(-151150163))
            ' CommitBatch is reached only if every row above succeeded. Its False argument is
            ' passed as is, and its meaning lives in Database.
            Database.CommitBatch(False)
        Catch ebs As Exception
            ' As in table creation, the message shows a decoded prefix followed by the exception
            ' text, and End terminates the process. Whether rows written before the failure remain
            ' depends on how Database handles an uncommitted batch.
            MsgBox(StringDecoder.Decode(-151170153) & ebs.Message)
            End
        End Try


    End Sub
End Module
