' Keeps the window's shape fixed while the user drags its border, and draws the gauge instruments
' with ranges, tick spacing and unit captions taken from the shared instrument and parameter
' tables. It also rescales the two frequency gauges around the nominal frequency and handles the
' power-unit checkbox, the close button and key presses. WndProc adjusts sizing messages before
' passing them to the base form, keeping the first height-to-width ratio and the last applied
' height in static locals that last across calls. PaintInstrument reads Kommunikation.sParams,
' sInstrument, sVersion and C1GaugeArray, so those gauges and tables must be set up before it is
' called.
Option Strict On
Option Explicit On

Imports C1.Win.C1Chart
Imports C1.Win.C1Chart.Extended

Imports System.Management
Imports System.Runtime.InteropServices

Partial Friend Class frmTheseus
	Inherits System.Windows.Forms.Form

#Region "WindowsForm-Designer"
	Public WithEvents fraLegendeShare As System.Windows.Forms.Panel
	Public WithEvents _lblLegendeShare_0 As System.Windows.Forms.Label
	Public WithEvents _lblLegendeShare_3 As System.Windows.Forms.Label
	Public WithEvents _lblLegendeShare_2 As System.Windows.Forms.Label
	Public WithEvents _lblLegendeShare_1 As System.Windows.Forms.Label
	Public WithEvents fraCAN1or2 As System.Windows.Forms.Panel
	Public WithEvents cmdCAN2 As System.Windows.Forms.Button
	Public WithEvents cmdCAN1 As System.Windows.Forms.Button
	Public WithEvents fraPowerInkW As System.Windows.Forms.Panel
	''' <summary>
	''' Declared WithEvents so that the CheckStateChanged handler below can bind to it through its
	''' Handles clause.
	''' </summary>
	Public WithEvents chkPowerInkW As System.Windows.Forms.CheckBox
#End Region

    Protected Overrides Sub WndProc(ByRef m As Message)    ' Größenbeeinflussung
        ' Static locals keep their values between calls for the life of this form; the ratio is
        ' taken from the first sizing message only and is never reset afterwards.
        Static bFirstDimensionAktuell As Boolean = True
        Static dheightToWidthAktuell As Double      ' Seitenverhältnis
        '-----------------------------------------------------------------
        Static roofHight As Integer
        Static roofWidth As Integer
        '-----------------------------------------------------------------
        'die folgende Konstante steht im C#-Code und gilt ebenso für VB
        Const WMSIZING As Integer = &H214 ' 532
        Dim bHWndEqualToHandle As Boolean
        Dim bMessageIsTypeWMSIZING As Boolean
        '-----------------------------------------------------------------
        bMessageIsTypeWMSIZING = (m.Msg = WMSIZING)
        ' Only sizing messages for this form's own handle are changed; every other message goes
        ' straight to the base handler at the end.
        bHWndEqualToHandle = m.HWnd.Equals(Me.Handle) 'true=welches Fenster ist
        '-----------------------------------------------------------------
        If (bMessageIsTypeWMSIZING And bHWndEqualToHandle) Then
            ' LParam points to the proposed window rectangle; PtrToStructure copies it into a
            ' local value, so the edits below have no effect until StructureToPtr writes the value
            ' back.
            Dim rct As Rect = CType(Marshal.PtrToStructure(m.LParam, GetType(Rect)), Rect) ' übernimmt Größe Dialog
            '-----------------------------------------------------------------
            'das Verhältnis der Dialogbreite zur Dialoghöhe wird nur nach dem Öffnen einmal festgestellt
            If bFirstDimensionAktuell Then
                bFirstDimensionAktuell = False
                ' Worked example: if the first drag starts from an 800 x 600 window, the ratio is
                ' 600 / 800 = 0.75, and it stays 0.75 for every later drag.
                dheightToWidthAktuell = CDbl(rct.bottom - rct.top) / CDbl(rct.right - rct.left)
                '>>> Ende bFirstDimensionAktuell
            End If
            '-----------------------------------------------------------------
            'Abstand zwischen Rechteckrand vorhanden, gleich oder nicht vorhanden
            Dim idiffWidthReferenceActual As Integer = rct.right - rct.left
            Dim iheightReferenceActual As Integer = rct.bottom - rct.top
            ' Worked example with ratio 0.75: a proposed 900 x 600 gives 0.667, which does not
            ' match. If the height 600 differs from the last applied height (roofHight), the width
            ' is recomputed as 600 / 0.75 = 800. If the height is unchanged, the drag only moved a
            ' side, so the height becomes 900 * 0.75 = 675. The WParam edge code then decides
            ' whether the top or bottom edge and the left or right edge move, so the edge the user
            ' holds stays under the mouse.
            Dim dhhRefer_Breite As Double = CDbl(iheightReferenceActual) / CDbl(idiffWidthReferenceActual)
            '-----------------------------------------------------------------
            If (dhhRefer_Breite <> dheightToWidthAktuell) Then
                'ok:true   aktuell vorhanden
                '>>> go to neu.berechnung
                If (iheightReferenceActual <> roofHight) Then
                    'ok:true   aktuell vorhanden
                    '>>> go to neu.berechnung
                    idiffWidthReferenceActual = CInt(iheightReferenceActual / dheightToWidthAktuell)
                Else
                    'false
                    '>>> Höhe aus der Breite berechnen
                    iheightReferenceActual = CInt(idiffWidthReferenceActual * dheightToWidthAktuell)
                End If
            End If
            '-----------------------------------------------------------------
            'Entscheid über Größenänderung der Dialog (3 = oben, 4 = oben links, 5 = oben rechts)
            If (m.WParam.ToInt32() = 3 Or m.WParam.ToInt32() = 4 Or m.WParam.ToInt32() = 5) Then
                'Resizing from top
                rct.top = rct.bottom - iheightReferenceActual
            Else
                'vertical
                rct.bottom = rct.top + iheightReferenceActual
            End If
            '-----------------------------------------------------------------
            'Entscheid über Größenänderung der Dialog (1 = links, 4 = oben links, 7 = unten links)
            If (m.WParam.ToInt32() = 1 Or m.WParam.ToInt32() = 4 Or m.WParam.ToInt32() = 7) Then
                'Resizing from left
                rct.left = rct.right - idiffWidthReferenceActual
            Else
                'horizontal
                rct.right = rct.left + idiffWidthReferenceActual
            End If
            '-----------------------------------------------------------------
            System.Runtime.InteropServices.Marshal.StructureToPtr(rct, m.LParam, True)

            '-----------------------------------------------------------------
            roofHight = iheightReferenceActual
            roofWidth = idiffWidthReferenceActual
            '-----------------------------------------------------------------
        End If
        '>>> End: If bMessage.

        MyBase.WndProc(m)
    End Sub
		
		'Zeichnen von Instrumenten
    Private Sub PaintInstrument(ByVal wIndex As Short)
        '--------------------------------------------
        Try
            '--------------------------------------------
            Dim instrumentUnit As String = ""
            Dim numberOfGridintervals As Double
            Dim gaugeRange As C1.Win.C1Gauge.C1GaugeRange

            ' These new objects only serve as starting values; each branch replaces them with
            ' decorators cast from the gauge itself, so setting text or intervals changes the
            ' gauge on screen. A decorator of another type makes the cast throw, and the Catch
            ' below handles it.
            Dim gaugeCaption As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption
            Dim gaugeMarks As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks
            Dim gaugeLabels As C1.Win.C1Gauge.C1GaugeLabels = New C1.Win.C1Gauge.C1GaugeLabels

            'Hilfsvariablen für Abfragen
            Dim fDelta As Double = 0
            '--------------------------------------------
            If wIndex = 0 And Kommunikation.sParams(Me.sTheseusNumber.lPhaseSyncAngle).fValue <> 0 Then ' Phase Sync
                '--------------------------------------------
                gaugeRange = CType(C1GaugeArray(0).Gauges(0).Decorators(0), C1.Win.C1Gauge.C1GaugeRange)
                ' For the phase gauge with a nonzero sync angle, the first decorator becomes a
                ' white band from -angle to +angle. For example, an angle of 10 shades -10 to 10.
                ' With an angle of zero, the band keeps whatever look it had before.
                gaugeRange.Filling.Color = System.Drawing.Color.White
                gaugeRange.Border.Color = System.Drawing.Color.White
                gaugeRange.From = -Kommunikation.sParams(Me.sTheseusNumber.lPhaseSyncAngle).fValue
                gaugeRange.To = Kommunikation.sParams(Me.sTheseusNumber.lPhaseSyncAngle).fValue
            End If
            '--------------------------------------------

            With C1GaugeArray(wIndex)

                If wIndex = 2 Then '------ Faktor
                    ' The factor gauge (index 2) gets only the fixed texts in face shapes 1 to 5;
                    ' its scale and marks are left untouched.
                    gaugeCaption = CType(.Gauges(0).FaceShapes(1), C1.Win.C1Gauge.C1GaugeCaption)
                    gaugeCaption.Text = "0.5 cap."
                    gaugeCaption = CType(.Gauges(0).FaceShapes(2), C1.Win.C1Gauge.C1GaugeCaption)
                    gaugeCaption.Text = "ind. 0.5"
                    gaugeCaption = CType(.Gauges(0).FaceShapes(3), C1.Win.C1Gauge.C1GaugeCaption)
                    gaugeCaption.Text = "1"
                    gaugeCaption = CType(.Gauges(0).FaceShapes(4), C1.Win.C1Gauge.C1GaugeCaption)
                    gaugeCaption.Text = "0.9"
                    gaugeCaption = CType(.Gauges(0).FaceShapes(5), C1.Win.C1Gauge.C1GaugeCaption)
                    gaugeCaption.Text = "0.9"

                ElseIf wIndex = 0 Then '------ Phase Sync
                    .Gauges(0).Minimum = CType(sInstrument(wIndex).fValueMin, Double)
                    .Gauges(0).Maximum = CType(sInstrument(wIndex).fValueMax, Double)
                    gaugeMarks = CType(.Gauges(0).Decorators("LongMarks"), C1.Win.C1Gauge.C1GaugeMarks)
                    ' The phase gauge uses fixed spacing whatever its limits are: long marks and
                    ' labels every 30, short marks every 6.
                    fDelta = 30
                    gaugeMarks.Interval = fDelta
                    gaugeMarks = CType(.Gauges(0).Decorators("ShortMarks"), C1.Win.C1Gauge.C1GaugeMarks)
                    gaugeMarks.Interval = CType(fDelta / 5, Double)
                    gaugeLabels = CType(.Gauges(0).Decorators("TextMarks"), C1.Win.C1Gauge.C1GaugeLabels)
                    gaugeLabels.Interval = fDelta

                ElseIf wIndex = 7 Then '------ Drehzahl Instrumente skalieren
                    'Nicht skalieren
                Else

                    .Gauges(0).Minimum = CType(sInstrument(wIndex).fValueMin, Double)
                    .Gauges(0).Maximum = CType(sInstrument(wIndex).fValueMax, Double)

                    gaugeMarks = CType(.Gauges(0).Decorators("LongMarks"), C1.Win.C1Gauge.C1GaugeMarks)
                    ' The long-mark step comes from GetGridDelta for this instrument's limits,
                    ' with 10 as the third argument; short marks are always a fifth of that step.
                    fDelta = GetGridDelta(sInstrument(wIndex).fValueMin, sInstrument(wIndex).fValueMax, 10)
                    numberOfGridintervals = Math.Abs(sInstrument(wIndex).fValueMax - sInstrument(wIndex).fValueMin) / fDelta
                    ' Int truncates the count. For example, a range of 0 to 400 with a step of 50
                    ' gives 8; a range of 0 to 420 with the same step also gives 8.
                    numberOfGridintervals = Int(numberOfGridintervals)
                    gaugeMarks.Interval = fDelta

                    gaugeMarks = CType(.Gauges(0).Decorators("ShortMarks"), C1.Win.C1Gauge.C1GaugeMarks)
                    gaugeMarks.Interval = CType(fDelta / 5, Double)
                    gaugeLabels = CType(.Gauges(0).Decorators("TextMarks"), C1.Win.C1Gauge.C1GaugeLabels)

                    ' More than 5 intervals thins the labels. A count divisible by 3 labels every
                    ' third long mark (9 intervals of 50 gives labels every 150). Otherwise an
                    ' even count labels every second mark (8 gives every 100). Any other count,
                    ' such as 7, leaves the label interval at its previous value. Five or fewer
                    ' labels every long mark.
                    If (10 - numberOfGridintervals) < 5 Then
                        If numberOfGridintervals Mod 3 = 0 Then
                            gaugeLabels.Interval = CType(fDelta * 3, Double)
                        ElseIf numberOfGridintervals Mod 2 = 0 Then
                            gaugeLabels.Interval = CType(fDelta * 2, Double)
                        End If
                    Else
                        gaugeLabels.Interval = fDelta
                    End If

                End If
            End With


            'Einheit laden
            instrumentUnit = Trim(Kommunikation.sParams(sInstrument(wIndex).lNumber).sUnit)

            ' An empty unit leaves the gauge's "Unit" caption as it was.
            If instrumentUnit <> "" Then
                If instrumentUnit = "kV" Or instrumentUnit = "V" Then ' Spannung       
                    ' Hardware type 4002 always labels voltages phase-to-phase; any other type
                    ' follows the first voltage display option, where checked means
                    ' phase-to-neutral.
                    If sVersion.lHardwareTyp = 4002 Then
                        instrumentUnit = instrumentUnit & " (Ph-Ph)" 'sprich Ph - Ph
                    Else
                        If Me.optVoltDisplay(0).Checked Then
                            instrumentUnit = instrumentUnit & " (Ph-N)" 'sprich Ph - N
                        Else
                            instrumentUnit = instrumentUnit & " (Ph-Ph)" 'sprich Ph - Ph
                        End If
                    End If
                End If
                ' The caption is looked up by its name "Unit", not by index, unlike the factor
                ' captions above.
                gaugeCaption = CType(C1GaugeArray(wIndex).Gauges(0).FaceShapes("Unit"), C1.Win.C1Gauge.C1GaugeCaption)
                gaugeCaption.Text = instrumentUnit
            End If

        Catch ex As Exception
            ' Any failure, such as a bad cast, a missing decorator name or an index outside the
            ' arrays, shows the full exception text and ends the method; settings already applied
            ' before the failure stay on the gauge.
            MessageBox.Show(ex.ToString())
        End Try
        '--------------------------------------------
    End Sub
		
		Private Sub ReScaleFreq()
			' A frequency outside 40 to 70 is written back to wFrequency as 50, so later users of
			' the field see the corrected value too.
			If wFrequency < 40 Or wFrequency > 70 Then wFrequency = 50 'zur Sicherheit
			' The scale spans 5 either side of the nominal value; for example, 60 gives 55 to 65.
			gauMains.Minimum = CDbl(wFrequency - 5)
			gauMains.Maximum = CDbl(wFrequency + 5)
            ' The generator gauge copies the mains limits, so both needles are read on the same
            ' scale.
            gauGenerator.Minimum = gauMains.Minimum
            gauGenerator.Maximum = gauMains.Maximum
		End Sub


        '-------------------------------------------------------------------------------------
        'Ziel-> If chkPowerInkW.value wird verändert dann Geräte neu ausrichten
        '-------------------------------------------------------------------------------------
        Private Sub chkPowerInkW_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkPowerInkW.CheckStateChanged
            '-------------------------------------------------------------------------------------
            If Me.bFormIsLoaded = False Then
                'Do nothing
            Else
                ' Changes before the form has finished loading are ignored, so setting the
                ' checkbox during start-up neither updates the flag nor triggers a repaint.
                If chkPowerInkW.CheckState = System.Windows.Forms.CheckState.Checked Then
                    Me.bShowPowerInkW = True
                Else
                    Me.bShowPowerInkW = False
                End If
                ' The repaint happens only while the tab named "Load_Sharing" is showing; on other
                ' tabs the flag is just stored and takes effect at that tab's next paint.
                If tabTheseuState.SelectedTab.Name = "Load_Sharing" Then
                    PaintTheseus()
                End If
            End If
            '------------------------------------------------------------------------------------
        End Sub
		
		
        '------------------------------------------------------------------------------------
        'Ziel-> Close_Click bei cmdClose
        '------------------------------------------------------------------------------------
        Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
            '------------------------------------------------------------------------------------
            Me.Close()
            '------------------------------------------------------------------------------------
        End Sub
		
        '------------------------------------------------------------------------------------
        'Ziel-> Keydown aktiv 
        '------------------------------------------------------------------------------------
        Private Sub frmTheseus_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            '------------------------------------------------------------------------------------
            Try
                ' Every key press on this form is passed to the shared GlobalKeyHandler together
                ' with this form; any exception it raises is shown in a message box instead of
                ' escaping the event.
                GlobalKeyHandler(eventArgs, Me)
                '------------------------------------------------------------------------------------
            Catch ex As Exception
                MessageBox.Show(ex.ToString())
            End Try
            '------------------------------------------------------------------------------------        
        End Sub
		
		
	End Class
