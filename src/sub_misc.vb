''' <summary>
''' Turns a list of levels into a complete in-memory WAV file, and maps hole layouts to points
''' inside a rectangle; the two functions share no state. generateSound works out from bpm how many
''' samples each level needs and fills a 44-byte little-endian header for 8-bit unsigned mono PCM at
''' 16000 Hz. It then walks the levels once, storing each level shifted by 128 as one byte per
''' sample after the header. PointFromHoleType selects a layout by its HoleType and passes fixed
''' fractions of 0.2, 0.5 or 0.8 (0.22 and 0.78 for two single holes) to Main.PointFromRectLoc, one
''' call per hole, and returns the points as a new list.
''' </summary>
Module sub_misc

    ''' <summary>
    ''' Builds an in-memory WAV file: the header, then one byte per sample, with each level held for
    ''' two bars.
    ''' </summary>
    Public Function generateSound(levels As List(Of Single), bpm As Integer, volume As Integer) As Byte()
        ' The sample rate feeds both the header fields and the bar length.
        Dim sample_rate As Integer = 16000
        ' intSample is the write cursor into the data area: each loop pass stores at 44 +
        ' intSample and then advances it, so after the loop it equals the number of samples
        ' written.
        Dim intSample As Integer = 0


        ' Each level is held for si_smoother bars, and the length below multiplies by the same
        ' value.
        Dim si_smoother = 2

        ' beatsperbar only scales the bar length: doubling it halves barspersecond and so doubles
        ' the number of samples each level takes.
        Dim beatsperbar = 4

        ' Four beats per bar, so bpm 120 gives 120 / 60 / 4 = 0.5 bars per second. A bpm of 0
        ' makes the next division infinite, and the Integer conversion below then throws
        ' OverflowException.
        Dim barspersecond = bpm / 60 / beatsperbar

        ' This stays a Double. At bpm 120 it is 16000 / 0.5 = 32000 samples per bar.
        Dim samplesperbar = sample_rate / barspersecond

        ' The loop below writes whole samples until a level's count reaches samplesperbar *
        ' si_smoother, so each level takes that product rounded up. With 5 levels at bpm 120 this
        ' is 5 * 64000 = 320000. An empty list gives no samples.
        Dim numSamples As Integer = levels.Count * Math.Ceiling(samplesperbar * si_smoother)
        ' Set the object lenghts

        Dim DATA_Length As Integer = numSamples
        ' Calculate total file size (to be specified in Wav header)
        Dim FileSize As Integer = DATA_Length + 46
        ' Create a new empty byte stream   
        Dim dataBytes(FileSize - 1) As Byte
        ' Add data to the byte stream:
        ' RIFF/WAVE HEADER:
        ' "RIFF" header:
        dataBytes(0) = 82
        dataBytes(1) = 73
        dataBytes(2) = 70
        dataBytes(3) = 70
        ' RIFF chunk length:
        dataBytes(4) = (FileSize - 8) Mod 256
        ' Each 32-bit length is split into little-endian bytes by integer division by 256, 65536
        ' and 16777216, each followed by Mod 256. With 5 levels at bpm 120, FileSize is 320046, so
        ' the value 320038 is stored as 38, 226, 4, 0. Because FileSize is the data length plus 46
        ' while samples start at 44, the array also ends with two bytes the loop never writes.
        dataBytes(5) = ((FileSize - 8) \ 256) Mod 256
        dataBytes(6) = ((FileSize - 8) \ 65536) Mod 256
        dataBytes(7) = ((FileSize - 8) \ 16777216) Mod 256
        ' "WAVE" header:
        dataBytes(8) = 87
        dataBytes(9) = 65
        dataBytes(10) = 86
        dataBytes(11) = 69
        ' "fmt" header:
        dataBytes(12) = 102
        dataBytes(13) = 109
        dataBytes(14) = 116
        dataBytes(15) = 32
        ' Wav header lenght: (0x10000000 = 16 bytes):
        dataBytes(16) = 16
        ' Bytes 16 to 19 give the size of the fmt body that follows, which runs from byte 20 to
        ' byte 35: format, channels, sample rate, data rate, frame size and bits per sample. This
        ' places the data tag at byte 36.
        dataBytes(17) = 0
        dataBytes(18) = 0
        dataBytes(19) = 0
        'Format indicator (0x01 = PCM):
        dataBytes(20) = 1
        dataBytes(21) = 0
        ' Channels number:
        dataBytes(22) = 1
        ' Only one channel is declared, so each sample is a single byte and the loop needs no
        ' interleaving.
        dataBytes(23) = 0
        ' Sample rate:
        dataBytes(24) = sample_rate Mod 256
        ' 16000 splits as 128, 62, 0, 0, since 62 * 256 + 128 = 16000; changing sample_rate above
        ' updates these bytes and the bar length together.
        dataBytes(25) = (sample_rate \ 256) Mod 256
        dataBytes(26) = (sample_rate \ 65536) Mod 256
        dataBytes(27) = (sample_rate \ 16777216) Mod 256
        ' Data rate (Sample rate * Chan. number * Bits per sample / 8):
        dataBytes(28) = sample_rate Mod 256
        ' With one channel at 8 bits the data rate equals the sample rate, so the same four bytes
        ' are written again. Changing the channel count or bit depth would require this field, the
        ' frame size and the loop's byte writes to change together.
        dataBytes(29) = (sample_rate \ 256) Mod 256
        dataBytes(30) = (sample_rate \ 65536) Mod 256
        dataBytes(31) = (sample_rate \ 16777216) Mod 256
        ' Sound frame size (Chan. number * Bits per sample / 8):
        dataBytes(32) = 1
        ' A frame is one byte, matching the single byte per sample the loop stores.
        dataBytes(33) = 0
        ' Bits per sample (0x08 = 8, unsigned):
        dataBytes(34) = 8
        ' 8-bit PCM in WAV is unsigned, which is why the loop adds 128, so that a level of 0
        ' becomes the midpoint byte 128.
        dataBytes(35) = 0
        ' "data" header:
        dataBytes(36) = 100
        ' The data tag ends at byte 39 and its length at byte 43, so samples start at byte 44, the
        ' offset the loop adds to intSample.
        dataBytes(37) = 97
        dataBytes(38) = 116
        dataBytes(39) = 97
        ' "data" chunk lenght:
        dataBytes(40) = DATA_Length Mod 256
        ' At 5 levels and bpm 120, DATA_Length 320000 is written as 0, 226, 4, 0.
        dataBytes(41) = (DATA_Length \ 256) Mod 256
        dataBytes(42) = (DATA_Length \ 65536) Mod 256
        dataBytes(43) = (DATA_Length \ 16777216) Mod 256

        ' Orchestrate single waves to one data object

        Dim in_sample = 0
        ' sscounter counts the samples already written for the current level and restarts at 0
        ' whenever the loop moves to the next level.
        Dim sscounter = 0
        ' ssnumber indexes the level being written, and the loop ends once it reaches
        ' levels.Count. An empty list therefore skips the loop and returns a 46-byte array with
        ' only the header filled.
        Dim ssnumber = 0

        ' For a positive bpm each pass writes exactly one byte, and every level gets the
        ' rounded-up count used in numSamples, so the writes end exactly at the last data byte
        ' counted in DATA_Length.
        While ssnumber < levels.Count

            ' Levels must round to -128..127, because the value plus 128 is stored as a Byte below
            ' and throws OverflowException outside that range.
            in_sample = levels(ssnumber)
            ' The level is rounded to a whole number before it reaches the byte, with halves going
            ' to the even neighbour, so 2.5 is stored as 130 and 3.5 as 132.
            sscounter = sscounter + 1

            ' sscounter is raised before the test, so each level is written for exactly
            ' samplesperbar * si_smoother samples, 64000 at bpm 120, including the sample that
            ' triggers the advance.
            If sscounter >= samplesperbar * si_smoother Then
                ' Only the counter and the index move here. in_sample was read before the advance,
                ' so the byte written in this pass still carries the old level, and the new level
                ' starts on the next pass.
                sscounter = 0 : ssnumber = ssnumber + 1
            End If

            ' Store in main data-byte array:
            dataBytes(44 + intSample) = in_sample + 128

            ' Update sample data:
            intSample += 1
        End While

        ' The caller receives header and samples together in one array; nothing in this function
        ' writes it out or plays it.
        Return dataBytes

    End Function

    ''' <summary>
    ''' Maps a hole layout to its points inside rec. The first number pairs with Left, Mid and Right
    ''' (0.2, 0.5, 0.8), and the second with Top, Center and Bottom (0.2, 0.5, 0.8).
    ''' </summary>
    Public Function PointFromHoleType(ByVal hp As HoleType, ByVal rec As Rectangle) As List(Of Point)
        ' Each case builds a fresh list, so a caller can change the returned list without
        ' affecting later calls. Every point comes from Main.PointFromRectLoc, given rec.Location,
        ' rec and the pair of fractions.
        Select Case hp
            ' Circle and Center yield the same single point.
            Case HoleType.Circle
                ' A single-hole layout still returns a one-element list, so callers can iterate
                ' the result the same way for single and combined layouts.
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5)}
            ' Single corner holes use the same 0.2 and 0.8 fractions as the combined layouts,
            ' unlike the single TopMid and BottomMid holes.
            Case HoleType.TopLeft
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2)}
            ' The single TopMid and BottomMid holes use 0.22 and 0.78, while the combined layouts
            ' below place those holes at 0.2 and 0.8.
            Case HoleType.TopMid
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.22)}
            Case HoleType.TopRight
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2)}

            ' BottomLeft and BottomRight mirror TopLeft and TopRight, changing only the second
            ' fraction from 0.2 to 0.8.
            Case HoleType.BottomLeft
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8)}
            Case HoleType.BottomMid
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.78)}
            Case HoleType.BottomRight
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)}

            ' The middle row keeps the second fraction at 0.5 and steps the first through 0.2, 0.5
            ' and 0.8.
            Case HoleType.CenterLeft
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5)}
            Case HoleType.Center
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5)}
            Case HoleType.CenterRight
                Return New List(Of Point) From {Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)}

            ' Points are listed in the order the name gives them.
            Case HoleType.CenterLeft_TopLeft
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2)
                }
            Case HoleType.CenterLeft_TopMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2)
                }
            Case HoleType.CenterLeft_TopRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2)
                }
            Case HoleType.CenterLeft_BottomLeft
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8)
                }
            Case HoleType.CenterLeft_BottomMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8)
                }
            Case HoleType.CenterLeft_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }
            Case HoleType.CenterLeft_CenterRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)
                }

            ' Every Center pair starts with (0.5, 0.5), the same point the single Circle and
            ' Center cases return.
            Case HoleType.Center_TopLeft
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2)
                }
            Case HoleType.Center_TopMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2)
                }
            Case HoleType.Center_TopRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2)
                }
            Case HoleType.Center_BottomLeft
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8)
                }
            Case HoleType.Center_BottomMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8)
                }
            Case HoleType.Center_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }

            ' Every TopLeft pair starts with (0.2, 0.2); TopLeft_BottomRight spans the same
            ' diagonal that TopLeft_Center_BottomRight below fills in with the centre.
            Case HoleType.TopLeft_TopMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2)
                }
            Case HoleType.TopLeft_TopRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2)
                }
            Case HoleType.TopLeft_BottomLeft
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8)
                }
            Case HoleType.TopLeft_BottomMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8)
                }
            Case HoleType.TopLeft_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }
            Case HoleType.TopLeft_CenterRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)
                }

            ' Every TopMid pair starts with (0.5, 0.2); TopMid_BottomMid is the vertical line that
            ' Center_TopMid_BottomMid below extends, listing the centre first.
            Case HoleType.TopMid_TopRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2)
                }
            Case HoleType.TopMid_BottomLeft
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8)
                }
            Case HoleType.TopMid_BottomMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8)
                }
            Case HoleType.TopMid_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }
            Case HoleType.TopMid_CenterRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)
                }

            ' Every TopRight pair starts with (0.8, 0.2); TopRight_BottomLeft is the opposite
            ' diagonal, and Center_BottomLeft_TopRight below lists the same two ends in reverse
            ' order after the centre.
            Case HoleType.TopRight_BottomLeft
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8)
                }
            Case HoleType.TopRight_BottomMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8)
                }
            Case HoleType.TopRight_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }
            Case HoleType.TopRight_CenterRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)
                }

            ' In the BottomLeft pairs, BottomLeft_CenterRight is the only one whose second point
            ' leaves the bottom row.
            Case HoleType.BottomLeft_BottomMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8)
                }
            Case HoleType.BottomLeft_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }
            Case HoleType.BottomLeft_CenterRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)
                }

            Case HoleType.BottomMid_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }
            Case HoleType.BottomMid_CenterRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)
                }
            Case HoleType.BottomRight_CenterRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)
                }

            ' The three-hole rows and columns list their points in order along the line, so
            ' consecutive points differ in one fraction only, by 0.3 at each step.
            Case HoleType.CenterLeft_Center_CenterRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)
                }

            Case HoleType.TopLeft_TopMid_TopRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2)
                }
            Case HoleType.BottomLeft_BottomMid_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }
            Case HoleType.TopLeft_CenterLeft_BottomLeft
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8)
                }
            Case HoleType.TopRight_CenterRight_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }

            ' In this case and the next two, the holes form an L, and the middle entry of each
            ' list is the corner hole where the L turns: TopRight, BottomRight or BottomLeft.
            Case HoleType.TopMid_TopRight_CenterRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5)
                }
            Case HoleType.CenterRight_BottomRight_BottomMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8)
                }
            Case HoleType.BottomMid_BottomLeft_CenterLeft
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5)
                }
            ' This case and the next share CenterLeft and CenterRight as their first two points
            ' and differ only in the third, BottomMid at (0.5, 0.8) or TopMid at (0.5, 0.2).
            Case HoleType.CenterLeft_CenterRight_BottomMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8)
                }
            Case HoleType.CenterLeft_CenterRight_TopMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2)
                }
            ' The holes form an L whose turning point, CenterRight at (0.8, 0.5), is the middle
            ' entry, as in the corner cases above.
            Case HoleType.Center_CenterRight_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }
            ' Of the three-hole lines through the centre, only this one lists the centre in the
            ' middle; the two after it list the centre first, as their names do.
            Case HoleType.TopLeft_Center_BottomRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }
            Case HoleType.Center_TopMid_BottomMid
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8)
                }
            Case HoleType.Center_BottomLeft_TopRight
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2)
                }

            ' Allholes lists the top row left to right, then CenterRight, CenterLeft and Center,
            ' then the bottom row left to right.
            Case HoleType.Allholes
                ' Allholes returns nine points, each grid position once, with the top-middle and
                ' bottom-middle holes at 0.2 and 0.8 as in the combined layouts.
                Return New List(Of Point) From {
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.2),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.5),
                    Main.PointFromRectLoc(rec.Location, rec, 0.2, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.5, 0.8),
                    Main.PointFromRectLoc(rec.Location, rec, 0.8, 0.8)
                }


        End Select
        ' Any HoleType without a case returns Nothing rather than an empty list, so callers must
        ' check for it.
        Return Nothing
    End Function

#Region "Functions"
#End Region

#Region "Enums"
#End Region

#Region "Variables"
#End Region

End Module
