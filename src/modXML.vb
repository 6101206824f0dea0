Imports System
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Stores the tag replacement rules as XML at one fixed path and can write a default set. All file
''' access goes through the two generic helpers at the top.
''' </summary>
Module modXML


    ''' <summary>
    ''' Writes obj as XML to strucListsRef.strListsXmlFullPath. The path is fixed, so T only chooses
    ''' the serializer, not the file. Returns True once the document is written and closed, and
    ''' False after showing the error when the serializer throws. Only public read/write fields and
    ''' properties are written.
    ''' </summary>
    Private Function SaveObjectToXML(Of T)(ByVal obj As Object) As Boolean

        ' The writer is opened before the Try, so a path that cannot be opened for writing, such
        ' as a missing folder or a read-only file, throws out to the caller instead of reaching
        ' the message box below. Opening it this way creates the file or truncates an existing
        ' one, so the previous contents are gone as soon as this line runs.
        Dim sw As New StreamWriter(strucListsRef.strListsXmlFullPath)
        ' Declared before the Try but assigned only inside it. A new serializer for T is built on
        ' every call, so no serializer is kept from one save to the next.
        Dim xmlSerializer As XmlSerializer = Nothing

        ' Only the serializer work is guarded here. The writer was opened above, so by the time
        ' this block starts the old contents of the file are already gone, whatever happens next.
        Try
            ' The serializer is built for T, not for the runtime type of obj. obj must be a T, or
            ' a derived type made known to it through XmlInclude, or Serialize throws
            ' InvalidOperationException. T also fixes the root element name, so a file saved under
            ' one T is rejected when loaded as another.
            xmlSerializer = New XmlSerializer(GetType(T))
            ' Serialize writes an XML declaration, a root element named after T (for a list, an
            ' ArrayOf name), and then one child element per list item in list order. The text goes
            ' into the writer's buffer first and may not reach the file until Flush or Close runs.
            xmlSerializer.Serialize(sw, obj)

        Catch ex As Exception

            ' The caption names the module and method, for example "modXML.SaveObjectToXML". The
            ' body adds the exception's source and the name of the method that threw.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Close flushes the buffer before it releases the handle, so any part of the document
            ' written before the exception ends up in the file. A later LoadObjectFromXML on that
            ' file then fails inside its own Catch, because the root element is never closed,
            ' instead of loading a partial list.
            sw.Close()
            ' Callers treat False as already reported. ProcessSaveReplaceXML_File and
            ' ProcessRebuildReplaceXML_File both pass the False straight back without a message of
            ' their own, so the user sees one box for a serializer error.
            Return False
        End Try

        ' Pushes the buffered text into the file stream while the writer is still open. Close also
        ' flushes, so on this path the file receives the complete document either way, and it does
        ' so before the handle is released.
        sw.Flush()

        ' Closing releases the file handle. ProcessLoadReplaceXML_File reads this same path
        ' straight after a rebuild, and a writer still holding the file would make that read fail
        ' with a sharing IOException.
        sw.Close()

        ' True means only that Serialize returned without throwing; nothing here reads the file
        ' back. After a rebuild, ProcessLoadReplaceXML_File does that read-back itself.
        Return True

    End Function 'SaveObjectToXML(Of T)

    ''' <summary>
    ''' Reads the lists file back as a T. T must be the type the file was saved under. Elements in
    ''' the file that the type does not have are ignored, and properties missing from the file keep
    ''' whatever the parameterless constructor gives them.
    ''' </summary>
    Private Function LoadObjectFromXML(Of T)() As T

        ' The reader is opened before the Try, so a missing or locked file throws out to the
        ' caller instead of being reported here. ProcessLoadReplaceXML_File checks that the file
        ' exists before calling this, and its own Catch reports anything else.
        Dim sr As New StreamReader(strucListsRef.strListsXmlFullPath)
        ' Declared before the Try, as on the save side. A fresh serializer for T is built on every
        ' load, so loading under a different T needs no reset.
        Dim xmlSerializer As XmlSerializer = Nothing
        ' Keeps its default until Deserialize succeeds, and only the success path returns it. On
        ' the failure path the Catch returns Nothing directly.
        Dim objResult As T

        ' Only building the serializer and reading the document are guarded. A failure to open the
        ' file has already escaped to the caller before this point, so the message box below
        ' covers document errors only.
        Try
            ' Deserialize throws InvalidOperationException when the root element does not match T,
            ' when the XML is malformed or empty, or when an enum value in the file names no
            ' member of the enum; all of these end in the Catch below. The serializer builds each
            ' item through the type's public parameterless constructor and then sets its
            ' properties; it never calls the eight-argument constructor used in
            ' ProcessRebuildReplaceXML_File.
            xmlSerializer = New XmlSerializer(GetType(T))
            ' Deserialize returns Object, and CType turns it into T. Because the serializer has
            ' already matched the root element to T, the conversion holds for a file saved under
            ' the same T. StreamReader decodes the text as UTF-8 unless the file begins with a
            ' byte-order mark, which matches what StreamWriter writes by default.
            objResult = CType(xmlSerializer.Deserialize(sr), T)

        Catch ex As Exception
            ' The message box appears while the reader is still open. The file therefore stays
            ' held against writers until the user dismisses the box and the Close below runs.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the result is Nothing, the default value of a reference type such as
            ' List(Of ...), and the message box has already been shown. The file is released.
            sr.Close()
            ' ProcessLoadReplaceXML_File reads Count on whatever comes back. When this returns
            ' Nothing, the exception from that read lands in its Catch, which shows a second
            ' message box and gives False.
            Return Nothing
        End Try


        ' Closing lets a later SaveObjectToXML in the same session open the path again. A reader
        ' left open holds the file against writers.
        sr.Close()

        ' The reader is closed before this return, so the caller gets the deserialized object with
        ' no handle left on the file.
        Return objResult

    End Function 'LoadObjectFromXML(Of T)

    ''' <summary>
    ''' Fills strucListsRef.lstReplaceObj from the lists file, writing the default rules first when
    ''' the file does not exist. Returns True only when at least one rule was loaded.
    ''' </summary>
    Public Function ProcessLoadReplaceXML_File() As Boolean

        ' Built outside the Try, so if the path itself is invalid the constructor throws straight
        ' to the caller. FileInfo caches the file's state when it is first queried, so the Exists
        ' test below reflects the disk at that moment and is not refreshed afterwards.
        Dim flInfo As New FileInfo(strucListsRef.strListsXmlFullPath)

        ' Everything after the FileInfo, including both loads and the rebuild, runs under this
        ' Try. Any exception those steps let out ends as this method's message box and a False
        ' result.
        Try


            ' Defaults are written only when no file exists. An existing file is always loaded as
            ' it is. If it is zero bytes long, malformed or holds no rules, it is not rebuilt, and
            ' this function returns False.
            If flInfo.Exists() = True Then
                ' The list is cleared first so that if opening the file throws, the Catch below
                ' leaves lstReplaceObj as Nothing rather than keeping the previous rules beside a
                ' False result.
                strucListsRef.lstReplaceObj = Nothing
                ' After a document error, LoadObjectFromXML has already shown its message and
                ' returned Nothing, and lstReplaceObj then holds that Nothing. For a good file it
                ' holds the list in file order, so the first element written is item 0.
                strucListsRef.lstReplaceObj = LoadObjectFromXML(Of List(Of clsRevEntroReplaceFormatType))()
                ' An empty rule list counts as a failure, even when the file parsed without error.
                If strucListsRef.lstReplaceObj.Count > 0 Then Return True Else Return False
            ElseIf ProcessRebuildReplaceXML_File() = True Then
                ' The defaults are read back from disk rather than taken from the list just built.
                ' The rules in memory are then exactly what the serializer round-trips, the same
                ' as on every later start.
                strucListsRef.lstReplaceObj = LoadObjectFromXML(Of List(Of clsRevEntroReplaceFormatType))()
                ' A successful rebuild writes a non-empty default list, so this count check fails
                ' only when the read-back itself goes wrong. For example, when no file exists, the
                ' defaults are written, read back with every entry present, Count is greater than
                ' zero and the result is True.
                If strucListsRef.lstReplaceObj.Count > 0 Then Return True Else Return False
            Else
                ' The rebuild has already shown its own error. No list is loaded, and
                ' lstReplaceObj keeps whatever it held before.
                Return False
            End If
        Catch ex As Exception

            ' The caption here reads "modXML.ProcessLoadReplaceXML_File". The box title therefore
            ' tells which routine in this module raised the message, even when the exception came
            ' from a helper it called.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Also reached when the file cannot be opened for reading, because LoadObjectFromXML
            ' opens it outside its own Try.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Writes the rules currently in memory over the lists file. The whole file is replaced, so any
    ''' rule not in lstReplaceObj is lost from it.
    ''' </summary>
    Public Function ProcessSaveReplaceXML_File() As Boolean

        ' This Try catches what SaveObjectToXML does not: an exception from opening the writer,
        ' which happens outside that function's own Try, such as a read-only file or a missing
        ' folder.
        Try
            ' T is the list type so that the root element matches what ProcessLoadReplaceXML_File
            ' expects.
            ' A serializer error has already been shown by SaveObjectToXML, which then gives False.
            If SaveObjectToXML(Of List(Of clsRevEntroReplaceFormatType))(strucListsRef.lstReplaceObj) = False Then Return False
            ' Reached only when SaveObjectToXML returned True, meaning Serialize finished and the
            ' writer was flushed and closed.
            Return True
        Catch ex As Exception
            ' Reached, for example, when the lists file cannot be opened for writing, because
            ' SaveObjectToXML opens it outside its own Try.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The caller gets the same False whether the failure came from opening the file or
            ' from the serializer inside SaveObjectToXML. Only the caption of the message box
            ' differs: this method's name here, "modXML.SaveObjectToXML" for a serializer error.
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Builds the built-in default rules and writes them over the lists file, discarding any rules
    ''' saved there before. The list goes only to disk; strucListsRef.lstReplaceObj is not changed,
    ''' so the file must be loaded afterwards for these rules to take effect.
    ''' </summary>
    Public Function ProcessRebuildReplaceXML_File() As Boolean

        ' Building the entries and writing them share this Try, and the file is opened only after
        ' the whole list exists. An exception while constructing any entry therefore stops before
        ' SaveObjectToXML runs and leaves the existing file untouched.
        Try


            ' XmlSerializer writes list items in order, so the file and every list loaded from it
            ' keep the order in which entries are added here.
            Dim lstReplace As New List(Of clsRevEntroReplaceFormatType)

            ' ApplyOn and TypeReplace values are written to the file by member name, for example
            ' ARTIST_ONLY, unless the enums carry XmlEnum attributes. Renaming an enum member
            ' therefore makes files saved earlier fail to load.
            lstReplace.Add(New clsRevEntroReplaceFormatType("ft", "feat.", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' With its period, "ft." needs an entry of its own even though "ft" above maps to the
            ' same "feat.". Each search text is stored exactly as typed, and nothing here derives
            ' one spelling from another. Every entry in this method passes True as its last
            ' argument.
            lstReplace.Add(New clsRevEntroReplaceFormatType("ft.", "feat.", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' "feat" without the period also gives "feat.". Further down, "feat." appears again as
            ' an ARTIST_ONLY CASE_RELATED entry that maps to itself, so the text these GENERAL
            ' entries produce also has a case rule of its own.
            lstReplace.Add(New clsRevEntroReplaceFormatType("feat", "feat.", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' The longest of the four spellings that become "feat.". All four are ARTIST_ONLY and
            ' GENERAL with the same flags, False, True, True, so they differ only in their search
            ' text.
            lstReplace.Add(New clsRevEntroReplaceFormatType("featuring", "feat.", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' "va" and "various" both map to "Various".
            lstReplace.Add(New clsRevEntroReplaceFormatType("va", "Various", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' Stored as a separate element from "va". Removing either one from the file leaves the
            ' other rule in place, because the loaded list has no link between entries that share
            ' a replacement.
            lstReplace.Add(New clsRevEntroReplaceFormatType("various", "Various", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))


            ' Title-only contractions whose apostrophe was lost, for example "dont" to "don't".
            lstReplace.Add(New clsRevEntroReplaceFormatType("dont", "don't", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' The spaced form "you re" further down is a separate entry with the same replacement,
            ' so a title damaged in either way ends with the same text.
            lstReplace.Add(New clsRevEntroReplaceFormatType("youre", "you're", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' The contractions here are TITLE_ONLY and GENERAL. That pair of enum values keeps
            ' them apart from the CASE_RELATED entries that begin with "dj".
            lstReplace.Add(New clsRevEntroReplaceFormatType("whos", "who's", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))

            ' Here the apostrophe became a space, as in "don t". The search text spans two words
            ' and includes that space.
            lstReplace.Add(New clsRevEntroReplaceFormatType("don t", "don't", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' The replacement keeps a lower-case "i". The BOTH entry that maps "i" to "I" further
            ' down is a separate rule with its own search text, and nothing here makes one depend
            ' on the other.
            lstReplace.Add(New clsRevEntroReplaceFormatType("i m", "i'm", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' There is no entry with the search text "its" anywhere in this list. The bare word
            ' "its" is therefore not among the defaults; only the spaced "it s" is.
            lstReplace.Add(New clsRevEntroReplaceFormatType("it s", "it's", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' "that s" here and the unspaced "thats" further down both give "that's", as two
            ' independent entries that can each be removed from the file without affecting the
            ' other.
            lstReplace.Add(New clsRevEntroReplaceFormatType("that s", "that's", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' Each contraction has its own entry because nothing here builds variants
            ' automatically. Covering "doesn t" with a space as well would need a further Add with
            ' that search text.
            lstReplace.Add(New clsRevEntroReplaceFormatType("doesnt", "doesn't", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' Words with a dropped final g whose apostrophe was lost: "believin" maps to
            ' "believin'".
            lstReplace.Add(New clsRevEntroReplaceFormatType("believin", "believin'", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' The "whatd" entry below gives "what'd" from a different search text. The two differ
            ' in the letter that follows the restored apostrophe.
            lstReplace.Add(New clsRevEntroReplaceFormatType("whats", "what's", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' The spaced twin of "youre" above. Both produce "you're", and they are written to the
            ' file as two separate elements in this order.
            lstReplace.Add(New clsRevEntroReplaceFormatType("you re", "you're", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' "can t" and the next entry, "cant", give the same "can't". The spaced form comes
            ' first in the list and so comes first in the file.
            lstReplace.Add(New clsRevEntroReplaceFormatType("can t", "can't", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("cant", "can't", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' Like the other contractions, this restores one apostrophe and changes no letter; the
            ' replacement is one character longer than the search text: 4 characters become 5.
            lstReplace.Add(New clsRevEntroReplaceFormatType("wont", "won't", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' The last entry before the blank line. The order of entries here carries over into
            ' the saved file and into every list loaded from it.
            lstReplace.Add(New clsRevEntroReplaceFormatType("aint", "ain't", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))

            ' The unspaced partner of "that s" above, kept as a separate entry with the same
            ' replacement and the same flags.
            lstReplace.Add(New clsRevEntroReplaceFormatType("thats", "that's", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' Distinct from "whats" above, so "whatd" and "whats" each get their own replacement
            ' even though they share the first four letters.
            lstReplace.Add(New clsRevEntroReplaceFormatType("whatd", "what'd", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' The replacement starts with a lower-case "i", as "i m" and "i'm" do above. Any
            ' capital letter at the start of a title is not set by this entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("ive", "i've", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' Identical in all eight arguments to the entry above. The list keeps both, the
            ' serializer writes both as separate elements, and loading gives two list items,
            ' because nothing here removes repeats.
            lstReplace.Add(New clsRevEntroReplaceFormatType("ive", "i've", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' Same pattern as "ive": an apostrophe is placed before "ve", and the search text and
            ' replacement otherwise match letter for letter.
            lstReplace.Add(New clsRevEntroReplaceFormatType("youve", "you've", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))

            ' Same dropped-g pattern as the "believin" entry above: a trailing apostrophe makes
            ' the replacement one character longer, 5 characters becoming 6.
            lstReplace.Add(New clsRevEntroReplaceFormatType("lovin", "lovin'", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' Same as "lovin" above. Each such word needs its own entry, so a word not listed here
            ' keeps its spelling.
            lstReplace.Add(New clsRevEntroReplaceFormatType("movin", "movin'", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))
            ' The last GENERAL entry. Every entry after it in this method uses CASE_RELATED as its
            ' second enum value.
            lstReplace.Add(New clsRevEntroReplaceFormatType("shouldnt", "shouldn't", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL, True))


            ' Case rules for artist and title alike (BOTH): abbreviations and words that keep a
            ' fixed capitalisation.
            lstReplace.Add(New clsRevEntroReplaceFormatType("dj", "DJ", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The plural is its own entry rather than following from "dj", so it can keep a
            ' lower-case s: "djs" becomes "DJs" rather than an all-capitals form.
            lstReplace.Add(New clsRevEntroReplaceFormatType("djs", "DJs", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The possessive form, with the apostrophe in the search text. It also keeps the final
            ' s lower-case, as "djs" above does.
            lstReplace.Add(New clsRevEntroReplaceFormatType("dj's", "DJ's", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "vs.", "vs" and "versus" all map to "vs."; these three use different flag values
            ' from the entries around them.
            lstReplace.Add(New clsRevEntroReplaceFormatType("vs.", "vs.", False, False, False, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Its flags are False, False, True, while "vs." above has False, False, False. The
            ' replacement adds the period that this search text lacks.
            lstReplace.Add(New clsRevEntroReplaceFormatType("vs", "vs.", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The word is shortened to an abbreviation rather than only recased, yet it is filed
            ' as CASE_RELATED. Its flags match "vs" above, not the False, True, True of most
            ' entries.
            lstReplace.Add(New clsRevEntroReplaceFormatType("versus", "vs.", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Besides capitalising, these add a trailing period: "dr" maps to "Dr.".
            lstReplace.Add(New clsRevEntroReplaceFormatType("dr", "Dr.", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Adds a trailing period as the "dr" entry does, so the replacement is one character
            ' longer than the search text.
            lstReplace.Add(New clsRevEntroReplaceFormatType("mr", "Mr.", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The two-letter search text becomes all capitals. This is BOTH, unlike the TITLE_ONLY
            ' entry "nederland" further down.
            lstReplace.Add(New clsRevEntroReplaceFormatType("nl", "NL", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("lmfao", "LMFAO", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' One of the few search texts stored with a capital letter. The exclamation mark is
            ' part of both the search text and the replacement.
            lstReplace.Add(New clsRevEntroReplaceFormatType("Wtf!", "WTF!", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' Besides the numerals, "i" also appears inside the GENERAL entries "i m" and "ive",
            ' which are separate rules with their own search texts.
            lstReplace.Add(New clsRevEntroReplaceFormatType("i", "I", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Each numeral is its own entry, and nothing builds "ii" from "i". The numerals appear
            ' in ascending order, one through ten, and keep that order in the file.
            lstReplace.Add(New clsRevEntroReplaceFormatType("ii", "II", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("iii", "III", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The only subtractive numeral before "ix". Both are listed explicitly rather than
            ' derived from "i", "v" and "x".
            lstReplace.Add(New clsRevEntroReplaceFormatType("iv", "IV", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A single-letter search text. The single letters in this list are "i", "v" and "x"
            ' among the BOTH entries, and "e", "a" and "y" among the ARTIST_ONLY ones.
            lstReplace.Add(New clsRevEntroReplaceFormatType("v", "V", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("vi", "VI", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("vii", "VII", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("viii", "VIII", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The second subtractive numeral, after "iv". It comes just before "x", which ends the
            ' run.
            lstReplace.Add(New clsRevEntroReplaceFormatType("ix", "IX", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The last numeral in the run. Numerals above ten, such as "xi", have no entry in this
            ' list.
            lstReplace.Add(New clsRevEntroReplaceFormatType("x", "X", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' From here to "tv", the BOTH entries are mostly upper-case abbreviations, with one
            ' word that only gains an initial capital.
            lstReplace.Add(New clsRevEntroReplaceFormatType("uk", "UK", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("fm", "FM", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("xtc", "XTC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Only the first letter is capitalised, unlike the all-capitals abbreviations around
            ' it. "nederland" further down is a separate TITLE_ONLY entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("nederlandse", "Nederlandse", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("dmc", "DMC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' Still among the BOTH entries, so it carries the same ApplyOn value as "dj" and the
            ' numerals rather than ARTIST_ONLY or TITLE_ONLY.
            lstReplace.Add(New clsRevEntroReplaceFormatType("ost", "OST", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rza", "RZA", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rem", "REM", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The last BOTH entry. Every entry after it is either ARTIST_ONLY or TITLE_ONLY.
            lstReplace.Add(New clsRevEntroReplaceFormatType("tv", "TV", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))


            ' Here the replacement equals the search text, so an entry can only affect letter
            ' case. If matching ignores case, a matched "And" comes out as "and", keeping these
            ' joining words in lower case in artist tags.
            lstReplace.Add(New clsRevEntroReplaceFormatType("and", "and", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Maps to itself. Its flags are False, False, True, the same as "vs", not the False,
            ' True, True of "and" above.
            lstReplace.Add(New clsRevEntroReplaceFormatType("da", "da", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Maps to itself, so it acts as a case rule for the text that "ft", "ft.", "feat" and
            ' "featuring" become through the GENERAL entries at the top.
            lstReplace.Add(New clsRevEntroReplaceFormatType("feat.", "feat.", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A single-letter search text that maps to itself, with the second flag False, as for
            ' "da".
            lstReplace.Add(New clsRevEntroReplaceFormatType("e", "e", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Kept in lower case with the same flags as "e" and "da": False, False, True.
            lstReplace.Add(New clsRevEntroReplaceFormatType("em", "em", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' Maps to itself. With "y" below it is one of the shortest ARTIST_ONLY joining words,
            ' one letter each.
            lstReplace.Add(New clsRevEntroReplaceFormatType("a", "a", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Kept in lower case, with flags False, False, True like "a" above.
            lstReplace.Add(New clsRevEntroReplaceFormatType("y", "y", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' Capitalised with a trailing period added: "inc" maps to "Inc.".
            lstReplace.Add(New clsRevEntroReplaceFormatType("inc", "Inc.", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "van" and "den" below share the flags False, False, True, while "en" after them has
            ' True as its second flag.
            lstReplace.Add(New clsRevEntroReplaceFormatType("van", "van", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Same flags as "van" above. The two-word sequence "van den" has no entry of its own.
            lstReplace.Add(New clsRevEntroReplaceFormatType("den", "den", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Differs from its neighbours "van", "den" and "de" in its second flag, which is True
            ' here.
            lstReplace.Add(New clsRevEntroReplaceFormatType("en", "en", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Kept in lower case. "delange" further down is a whole search text of its own that
            ' maps to "DeLange" with a capital D.
            lstReplace.Add(New clsRevEntroReplaceFormatType("de", "de", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' Maps to itself with flags False, True, True, the same as "and" at the start of this
            ' group.
            lstReplace.Add(New clsRevEntroReplaceFormatType("with", "with", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("of", "of", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A separate search text from the BOTH entry "i". Like "with" and "of", its flags are
            ' False, True, True.
            lstReplace.Add(New clsRevEntroReplaceFormatType("in", "in", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Flags False, False, True here, while "with", "of" and "in" just above have False,
            ' True, True.
            lstReplace.Add(New clsRevEntroReplaceFormatType("from", "from", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Kept in lower case with the same flags as "from" above.
            lstReplace.Add(New clsRevEntroReplaceFormatType("voor", "voor", False, False, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' ARTIST_ONLY. The TITLE_ONLY "xxl" further down is a separate entry, and neither
            ' search text is derived from the other.
            lstReplace.Add(New clsRevEntroReplaceFormatType("xl", "XL", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' Artist-only names with a fixed capitalisation.
            lstReplace.Add(New clsRevEntroReplaceFormatType("abba", "ABBA", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("abc", "ABC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' The spaced and unspaced forms both map to "UB40".
            lstReplace.Add(New clsRevEntroReplaceFormatType("Ub 40", "UB40", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Same replacement as the spaced form above, but without the space in the search text,
            ' so the two entries together cover both spellings.
            lstReplace.Add(New clsRevEntroReplaceFormatType("Ub40", "UB40", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("zz top", "ZZ Top", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("atb", "ATB", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jj", "JJ", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' Mc and Mac names keep a capital inside the word, which capitalising only the first
            ' letter would lose: "mcdonald" maps to "McDonald".
            lstReplace.Add(New clsRevEntroReplaceFormatType("mcdonald", "McDonald", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The Mac form beside the Mc entry above. Both keep a capital after the prefix, 9
            ' characters in and 9 out, with only two letters changing case.
            lstReplace.Add(New clsRevEntroReplaceFormatType("macdonald", "MacDonald", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Like most artist abbreviations in this run, every letter becomes upper case and the
            ' length stays the same.
            lstReplace.Add(New clsRevEntroReplaceFormatType("kc", "KC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("pj", "PJ", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("xtm", "XTM", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("lmc", "LMC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("db", "DB", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("gnr", "GNR", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' The only entry with the first flag set, and it maps a capitalised word to lower
            ' case.
            lstReplace.Add(New clsRevEntroReplaceFormatType("Do", "do", True, False, False, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))


            ' Part of a long run of ARTIST_ONLY CASE_RELATED abbreviations, all with the flags
            ' False, True, True.
            lstReplace.Add(New clsRevEntroReplaceFormatType("klf", "KLF", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rmb", "RMB", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("bbe", "BBE", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("ppk", "PPK", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("dhs", "DHS", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("cls", "CLS", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jxl", "JXL", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("djk", "DJK", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Maps to itself, so it keeps a lower-case word among the all-capitals abbreviations
            ' around it, like "meets" and "presents" further down.
            lstReplace.Add(New clsRevEntroReplaceFormatType("duet", "duet", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jx", "JX", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("bbg", "BBG", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("kws", "KWS", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("dna", "DNA", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("bbx", "BBX", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("gq", "GQ", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("ltd", "LTD", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("mk", "MK", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The hyphenated and unhyphenated spellings map to the same "A-Ha".
            lstReplace.Add(New clsRevEntroReplaceFormatType("a-ha", "A-Ha", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The replacement adds a hyphen that this search text lacks, so "aha" (3 characters)
            ' becomes 4 characters, the same text the hyphenated entry above produces.
            lstReplace.Add(New clsRevEntroReplaceFormatType("aha", "A-Ha", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jt", "JT", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("vof", "VOF", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("bzn", "BZN", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("cj", "CJ", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("xnrg", "XNRG", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Keeps a capital inside the word, like the Mc and Mac entries. "de" earlier is a
            ' separate lower-case rule with its own search text.
            lstReplace.Add(New clsRevEntroReplaceFormatType("delange", "DeLange", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A mixed-case search text, like "Ub40" above. The stored text starts with a capital
            ' and maps to all capitals.
            lstReplace.Add(New clsRevEntroReplaceFormatType("Inxs", "INXS", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Also appears among the TITLE_ONLY entries further down, so the same search text is
            ' stored twice with different ApplyOn values.
            lstReplace.Add(New clsRevEntroReplaceFormatType("uhf", "UHF", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("bt", "BT", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Letters and digits together. Only the letters change case, as in "10cc" further
            ' down.
            lstReplace.Add(New clsRevEntroReplaceFormatType("an21", "AN21", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("saf", "SAF", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("ltj", "LTJ", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("kt", "KT", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("ufo", "UFO", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Maps to itself, like "invites" and "presents" further down, keeping that linking
            ' word in lower case.
            lstReplace.Add(New clsRevEntroReplaceFormatType("meets", "meets", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jds", "JDS", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("tnt", "TNT", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("alk", "ALK", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("cixx", "CIXX", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("xs", "XS", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The replacement equals the search text, so "com" stays in lower case.
            lstReplace.Add(New clsRevEntroReplaceFormatType("com", "com", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The hyphen stays in place, and only the two letters change case.
            lstReplace.Add(New clsRevEntroReplaceFormatType("e-z", "E-Z", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("dht", "DHT", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("mck", "MCK", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("tlc", "TLC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Maps to itself, beside the other lower-case ARTIST_ONLY entries "van", "den" and
            ' "de" listed earlier.
            lstReplace.Add(New clsRevEntroReplaceFormatType("der", "der", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Maps to itself, like "meets" earlier and "presents" just below.
            lstReplace.Add(New clsRevEntroReplaceFormatType("invites", "invites", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Maps to itself and is the last of the linking words in the ARTIST_ONLY group.
            lstReplace.Add(New clsRevEntroReplaceFormatType("presents", "presents", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "acdc" here and "ac-dc" further down both map to "ACDC", without the hyphen.
            lstReplace.Add(New clsRevEntroReplaceFormatType("acdc", "ACDC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("kiss", "KISS", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("omc", "OMC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("emf", "EMF", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("inoj", "INOJ", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("omd", "OMD", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("ac-dc", "ACDC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The digits are unchanged; only the letters change case, giving "10CC".
            lstReplace.Add(New clsRevEntroReplaceFormatType("10cc", "10CC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("elo", "ELO", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("elp", "ELP", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("lcd", "LCD", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' Title-only capitalisation of place names, given names, surnames, nationalities and
            ' languages.
            lstReplace.Add(New clsRevEntroReplaceFormatType("paris", "Paris", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' From "paris" to the end of the method, every entry is TITLE_ONLY and CASE_RELATED
            ' with the flags False, True, True, so only the two texts differ.
            lstReplace.Add(New clsRevEntroReplaceFormatType("berlin", "Berlin", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "susie" and the two-word "susie q" further down are independent entries. "sussie"
            ' and "suzie" are two more separate spellings.
            lstReplace.Add(New clsRevEntroReplaceFormatType("susie", "Susie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))


            ' An abbreviation expanded rather than recased: "rmx" and "rmx." both map to "remix".
            lstReplace.Add(New clsRevEntroReplaceFormatType("rmx", "remix", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The period is dropped: "rmx." (4 characters) becomes "remix" (5), the same result as
            ' the entry just above.
            lstReplace.Add(New clsRevEntroReplaceFormatType("rmx.", "remix", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("ibiza", "Ibiza", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jack", "Jack", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' "brazil" and "brasil" below are two spellings with two replacements. Each keeps its
            ' own spelling, and only the first letter changes.
            lstReplace.Add(New clsRevEntroReplaceFormatType("brazil", "Brazil", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("brasil", "Brasil", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("julie", "Julie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Listed separately from "japan" further down, so the two forms are separate rules.
            lstReplace.Add(New clsRevEntroReplaceFormatType("japanese", "Japanese", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("andy", "Andy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "america", "american" and "americans" are three separate entries spread through the
            ' list. In the file they appear in the order they are added here.
            lstReplace.Add(New clsRevEntroReplaceFormatType("america", "America", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("davis", "Davis", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("wayne", "Wayne", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("dutch", "Dutch", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("tom", "Tom", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Becomes all capitals, unlike the place names and given names around it. The
            ' ARTIST_ONLY "xl" is a separate, shorter search text.
            lstReplace.Add(New clsRevEntroReplaceFormatType("xxl", "XXL", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jason", "Jason", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A separate spelling from "susie" and "suzie", each with its own entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("sussie", "Sussie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' This entry and "nederlandse" among the BOTH entries are separate rules with
            ' different ApplyOn values.
            lstReplace.Add(New clsRevEntroReplaceFormatType("nederland", "Nederland", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The search text spans two words, and the replacement capitalises both.
            lstReplace.Add(New clsRevEntroReplaceFormatType("las vegas", "Las Vegas", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "bob" and "bobby" further down are separate entries with separate replacements.
            lstReplace.Add(New clsRevEntroReplaceFormatType("bob", "Bob", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' York has three separate entries: the two-word city name, the possessive "york's" and
            ' the bare word further down.
            lstReplace.Add(New clsRevEntroReplaceFormatType("new york", "New York", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The possessive keeps its s in lower case, so the apostrophe and the letter after it
            ' pass through unchanged.
            lstReplace.Add(New clsRevEntroReplaceFormatType("york's", "York's", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "francisco" and "san" below are single-word entries. Unlike "new york", there is no
            ' two-word "san francisco" entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("francisco", "Francisco", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A single-word rule with no link to "francisco" above. Each of the two words has its
            ' own entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("san", "San", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The search text includes both a period and a space.
            lstReplace.Add(New clsRevEntroReplaceFormatType("st. tropez", "St. Tropez", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A three-word search text whose replacement capitalises the outer words and leaves
            ' the middle "van" in lower case, as the ARTIST_ONLY "van" rule also does.
            lstReplace.Add(New clsRevEntroReplaceFormatType("armin van buuren", "Armin van Buuren", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("maria", "Maria", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("hollywood", "Hollywood", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("africa", "Africa", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jesus", "Jesus", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("india", "India", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("california", "California", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("johnny", "Johnny", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Title-only upper-case abbreviations such as "pm" are mixed in among the names.
            lstReplace.Add(New clsRevEntroReplaceFormatType("pm", "PM", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "london" and "londen" below are both kept, and each is capitalised in its own
            ' spelling.
            lstReplace.Add(New clsRevEntroReplaceFormatType("london", "London", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("londen", "Londen", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("kenneth", "Kenneth", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("reno", "Reno", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jamaica", "Jamaica", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("japan", "Japan", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The bare word, beside the two-word "las vegas" entry earlier, which also capitalises
            ' "Las".
            lstReplace.Add(New clsRevEntroReplaceFormatType("vegas", "Vegas", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("nyc", "NYC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("brooklyn", "Brooklyn", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("fatboy slim", "Fatboy Slim", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The bare "york", the third York entry. "new york" and "york's" come earlier in the
            ' list and so earlier in the file.
            lstReplace.Add(New clsRevEntroReplaceFormatType("york", "York", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A two-word search text, and both words are capitalised in the replacement.
            lstReplace.Add(New clsRevEntroReplaceFormatType("los angeles", "Los Angeles", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The replacement is empty, so a matched "(bonus)" is replaced by nothing; the
            ' parentheses are part of the search text. XmlSerializer writes an empty string as an
            ' empty element and reads it back as an empty string, not Nothing.
            lstReplace.Add(New clsRevEntroReplaceFormatType("(bonus)", "", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A longer variant of "(bonus)" above with the same empty replacement. The search text
            ' includes both parentheses and the space.
            lstReplace.Add(New clsRevEntroReplaceFormatType("(bonus track)", "", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("babylon", "Babylon", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("margherita", "Margherita", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("tokyo", "Tokyo", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("magdalena", "Magdalena", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The search text spells the word differently from its replacement, so this entry
            ' changes letters as well as case. It gives the same text as the next entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("bangcock", "Bangkok", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Changes only the first letter's case, while the entry above also changes spelling.
            ' Both give the same replacement.
            lstReplace.Add(New clsRevEntroReplaceFormatType("bangkok", "Bangkok", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("chopin", "Chopin", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Separate from "jamaica" earlier, and each form has its own entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("jamaican", "Jamaican", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jim", "Jim", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("georgia", "Georgia", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("leroy", "Leroy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Sits between "america" earlier and "americans" further down. All three are
            ' independent rules.
            lstReplace.Add(New clsRevEntroReplaceFormatType("american", "American", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "french" here and "france" further down are two separate entries.
            lstReplace.Add(New clsRevEntroReplaceFormatType("french", "French", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("netherlands", "Netherlands", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("anita", "Anita", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("dublin", "Dublin", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("istanbul", "Istanbul", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("brazilian", "Brazilian", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("sally", "Sally", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("madonna", "Madonna", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("robert", "Robert", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rita", "Rita", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("texas", "Texas", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "uhf" also appears among the ARTIST_ONLY entries. With TITLE_ONLY here, the two
            ' together give the same replacement under both ApplyOn values instead of using one
            ' BOTH entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("uhf", "UHF", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("minnesota", "Minnesota", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("austin", "Austin", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("manhattan", "Manhattan", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("bill", "Bill", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("stockholm", "Stockholm", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("mississippi", "Mississippi", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("chicago", "Chicago", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("spanish", "Spanish", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Separate from "anna", "anne" and "annie", each of which has its own search text and
            ' entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("ann", "Ann", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "spain" here and "spanish" just above are two separate rules.
            lstReplace.Add(New clsRevEntroReplaceFormatType("spain", "Spain", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("baltimore", "Baltimore", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("emma", "Emma", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("marco", "Marco", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("monica", "Monica", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("mary", "Mary", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("john", "John", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("josey", "Josey", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("katie", "Katie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("sara", "Sara", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("philadelphia", "Philadelphia", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("mtv", "MTV", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("howard", "Howard", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("beethoven", "Beethoven", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("robin", "Robin", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("paulo", "Paulo", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("vermont", "Vermont", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("thomas", "Thomas", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jacqueline", "Jacqueline", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rotterdam", "Rotterdam", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Kept beside "paris" at the start of this group, so each spelling is capitalised on
            ' its own.
            lstReplace.Add(New clsRevEntroReplaceFormatType("parijs", "Parijs", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("broadway", "Broadway", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("miami", "Miami", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jane", "Jane", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jenny", "Jenny", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("donna", "Donna", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "italy" here and "italiano" further down are separate entries.
            lstReplace.Add(New clsRevEntroReplaceFormatType("italy", "Italy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "portugal" here and "portuguese" further down are separate entries.
            lstReplace.Add(New clsRevEntroReplaceFormatType("portugal", "Portugal", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("germany", "Germany", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("lorraine", "Lorraine", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("tennessee", "Tennessee", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("delilah", "Delilah", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rhonda", "Rhonda", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("ipanema", "Ipanema", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("marianne", "Marianne", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("annie", "Annie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jimmy", "Jimmy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("henry", "Henry", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jasmine", "Jasmine", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("suzie", "Suzie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("molly", "Molly", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("eden", "Eden", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("louie", "Louie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("judy", "Judy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("english", "English", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("cindy", "Cindy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("mexico", "Mexico", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("mike", "Mike", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("melanie", "Melanie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("carlo", "Carlo", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The plural, listed apart from "american" and "america" earlier.
            lstReplace.Add(New clsRevEntroReplaceFormatType("americans", "Americans", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("warhol", "Warhol", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("dylan", "Dylan", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("bewlay", "Bewlay", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("detroit", "Detroit", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A different search text from the BOTH entry "tv". The two are independent rules.
            lstReplace.Add(New clsRevEntroReplaceFormatType("tvc", "TVC", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jean", "Jean", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("diana", "Diana", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jones", "Jones", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("billie", "Billie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("helene", "Helene", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("alice", "Alice", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("kelly", "Kelly", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("frankie", "Frankie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("lee", "Lee", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("bobby", "Bobby", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A Mc name in a title. The capital after "Mc" is kept, as in the ARTIST_ONLY Mc
            ' entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("mcgee", "McGee", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("amanda", "Amanda", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("virginia", "Virginia", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A two-word entry. "susie" alone was listed near the start of this group.
            lstReplace.Add(New clsRevEntroReplaceFormatType("susie q", "Susie Q", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("mona", "Mona", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jeffrey", "Jeffrey", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("moscow", "Moscow", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Becomes all capitals, alongside "dvd" and "cd" further down.
            lstReplace.Add(New clsRevEntroReplaceFormatType("lp", "LP", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The same eight arguments appear again further down, and both copies are written and
            ' loaded.
            lstReplace.Add(New clsRevEntroReplaceFormatType("canadian", "Canadian", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jude", "Jude", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("maggie", "Maggie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("eastwood", "Eastwood", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("juliet", "Juliet", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("marley", "Marley", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("samantha", "Samantha", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("isabela", "Isabela", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("alabama", "Alabama", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("memphis", "Memphis", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("alicia", "Alicia", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("paul", "Paul", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("irene", "Irene", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("elvis", "Elvis", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Separate from "italy" earlier, each form with its own entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("italiano", "Italiano", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("george", "George", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jerome", "Jerome", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jacklyn", "Jacklyn", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("roy", "Roy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("ford", "Ford", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("elisa", "Elisa", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("louise", "Louise", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("martha", "Martha", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("smith", "Smith", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' Same eight arguments as the "canadian" entry earlier. The list and the file carry
            ' both as separate items.
            lstReplace.Add(New clsRevEntroReplaceFormatType("canadian", "Canadian", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("paolo", "Paolo", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("cairo", "Cairo", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("amsterdam", "Amsterdam", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("manuel", "Manuel", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("elisabeth", "Elisabeth", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("michelangelo", "Michelangelo", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("eugene", "Eugene", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("china", "China", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("cuba", "Cuba", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Separate from "cuba" just above, even though it starts with the same four letters.
            lstReplace.Add(New clsRevEntroReplaceFormatType("cubano", "Cubano", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("mickey", "Mickey", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("eileen", "Eileen", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jayne", "Jayne", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jose", "Jose", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Separate from "china" earlier. Both forms are listed.
            lstReplace.Add(New clsRevEntroReplaceFormatType("chinese", "Chinese", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("betty", "Betty", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("scully", "Scully", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' Separate from "portugal" earlier.
            lstReplace.Add(New clsRevEntroReplaceFormatType("portuguese", "Portuguese", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "holland", "dutch", "netherlands" and "nederland" are four unrelated entries in this
            ' group.
            lstReplace.Add(New clsRevEntroReplaceFormatType("holland", "Holland", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("tirol", "Tirol", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("anna", "Anna", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("sandra", "Sandra", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("billy", "Billy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("asia", "Asia", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jessie", "Jessie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("harry", "Harry", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' "lisa" here and "elisa" and "elisabeth" earlier are separate search texts.
            lstReplace.Add(New clsRevEntroReplaceFormatType("lisa", "Lisa", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("lucia", "Lucia", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("usa", "USA", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("yokohama", "Yokohama", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("dvd", "DVD", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' A separate entry from "dvd" just above. Neither search text contains the other.
            lstReplace.Add(New clsRevEntroReplaceFormatType("cd", "CD", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("josephine", "Josephine", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("france", "France", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rigby", "Rigby", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("yoko", "Yoko", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("hayes", "Hayes", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("louisiana", "Louisiana", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jackson", "Jackson", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("joe", "Joe", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("vince", "Vince", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' One of many single-word given names in this group, each added as its own TITLE_ONLY
            ' CASE_RELATED entry.
            lstReplace.Add(New clsRevEntroReplaceFormatType("jordan", "Jordan", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("claire", "Claire", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("michelle", "Michelle", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("vietnam", "Vietnam", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("singapore", "Singapore", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("tunisia", "Tunisia", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("berkeley", "Berkeley", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("enrie", "Enrie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("ronald", "Ronald", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("suzanne", "Suzanne", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("willy", "Willy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("anne", "Anne", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("midas", "Midas", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("sam", "Sam", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("alexander", "Alexander", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("antoinette", "Antoinette", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rome", "Rome", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("paula", "Paula", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("tommy", "Tommy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("vinnie", "Vinnie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rosie", "Rosie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jill", "Jill", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' One of the few adjectives of nationality in this list, like "dutch", "french" and
            ' "chinese" earlier.
            lstReplace.Add(New clsRevEntroReplaceFormatType("egyptian", "Egyptian", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("marleen", "Marleen", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("jackie", "Jackie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("diane", "Diane", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("carolina", "Carolina", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("fred", "Fred", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The search text includes an apostrophe, and the next entry covers the same name
            ' without it. Both keep their own spelling.
            lstReplace.Add(New clsRevEntroReplaceFormatType("jo'anna", "Jo'anna", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("joanna", "Joanna", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("europe", "Europe", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("rudy", "Rudy", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            ' The apostrophe is part of both texts. XmlSerializer escapes whatever characters need
            ' it, such as & and <, so rule text needs no escaping here.
            lstReplace.Add(New clsRevEntroReplaceFormatType("o'riley", "O'Riley", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("shelley", "Shelley", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            lstReplace.Add(New clsRevEntroReplaceFormatType("james", "James", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("wilson", "Wilson", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("eric", "Eric", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("clyde", "Clyde", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))
            lstReplace.Add(New clsRevEntroReplaceFormatType("reggie", "Reggie", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' The last entry, so it is the last list item written to the file and the last one
            ' loaded.
            lstReplace.Add(New clsRevEntroReplaceFormatType("russia", "Russia", False, True, True, clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY, clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED, True))

            ' The list type must match the one ProcessLoadReplaceXML_File loads with, or the root
            ' element written here will be rejected there.
            If SaveObjectToXML(Of List(Of clsRevEntroReplaceFormatType))(lstReplace) = False Then Return False
            ' Drops this method's reference to the list. Nothing else in memory holds it, and the
            ' rules reach lstReplaceObj only by reading the file back.
            lstReplace = Nothing

            ' True means the defaults were serialized and the file closed.
            ' ProcessLoadReplaceXML_File depends on this result before it reads the file back.
            Return True
        Catch ex As Exception

            ' The caption here reads "modXML.ProcessRebuildReplaceXML_File".
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Reached for exceptions outside SaveObjectToXML's own Try, such as failing to open
            ' the file for writing. A serializer error returns False above without reaching here.
            Return False

        End Try


    End Function

End Module
