' Animates a locomotive that drives along one row of the track plan, unloads a block at cube
' (X_Wert, Y_Wert) and drives away again. Each frame is built in TempBild_Lok through
' TempGrafik_Lok: first the plan row from TempBild_Gleisplan, then the rails under or over the
' train as Schienenebene decides, then the optional load and one animation picture. The result
' becomes Zug's background and Zug is refreshed. richtung 1 enters from the left and leaves to the
' right, and richtung 0 does the reverse. Takt picks the driving picture, and Merker carries the
' stop X from the approach into the unload animation.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Subs & Functions"
	
	''' <summary>
	''' Only richtung 1 and 0 draw the train. Any other value still shows Zug with the plan row,
	''' runs all pauses, paints the cube into the plan and hides Zug, with no approach, unload,
	''' standing or departure frames.
	''' </summary>
	Private Sub Block_einschieben(ByVal richtung As Integer)
		'Runterfahren und einschieben des Blocks auf mehr als eine Position
		Dim Moving, i As Integer
		' Quelle_lok is the whole sprite, and Ziel_lok is the destination whose X moves every
		' frame.
		Dim Ziel_lok As Rectangle = New Rectangle(0, 0, TempBild_Lok.Width, TempBild_Lok.Height)
		' Quelle_lok is shared by every Lokbild and Abladen picture, so each is read only in an
		' area of TempBild_Lok's size from its top-left corner.
		Dim Quelle_lok As Rectangle = New Rectangle(0, 0, TempBild_Lok.Width, TempBild_Lok.Height)
		Dim Quelle_Schiene As Rectangle = New Rectangle(0, 0, Schienenbild.BackgroundImage.Width, Schienenbild.BackgroundImage.Height)
		' The rails stay at x 0 at their own size and sit at the bottom of the locomotive height.
		' Lokhoehe 60 with Schienenhoehe 8 puts their top at y 52. They don't move with the train.
		Dim Ziel_Schiene As Rectangle = New Rectangle(0, Lokhoehe - Schienenhoehe, Schienenbild.BackgroundImage.Width, Schienenbild.BackgroundImage.Height)
		' While driving, only the top-left Ladungsbreite by Ladungshoehe area of LadungBMP is
		' drawn.
		Dim Quelle_ladung As Rectangle = New Rectangle(0, 0, Ladungsbreite, Ladungshoehe)
		' Row Y_Wert of the plan is copied to the top of TempBild_Lok: Y_Wert 3 with Wuerfelhoehe
		' 40 copies plan rows 120 to 159.
		Dim Quelle_Gleisplan As Rectangle = New Rectangle(0, Y_Wert * Wuerfelhoehe, ScreenBreite, Wuerfelhoehe)
		' Ziel_Gleisplan spans the whole ScreenBreite, so each row copy erases the previous
		' frame's train and load within those rows before the next layer is drawn.
		Dim Ziel_Gleisplan As Rectangle = New Rectangle(0, 0, ScreenBreite, Wuerfelhoehe)
		
		' TempBild_Lok is filled before Zug becomes visible, so its first display shows the plan
		' row and not an old frame.
		TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel)
		
		Zug.BackgroundImage = TempBild_Lok
		' Zug sits at the left edge of row Y_Wert, so an x in TempBild_Lok equals the same x on
		' the plan. Y_Wert 3 with Wuerfelhoehe 40 puts Zug at y 120.
		Zug.Location = New System.Drawing.Point(0, Y_Wert * Wuerfelhoehe)
		Zug.Visible = True
		'sichtbar machen
		
		If richtung = 1 Then
			' The train starts fully off the left edge and stops at X_Wert * Wuerfelbreite -
			' Abladeposition_rechts. Take a picture width of 80, X_Wert 5, Wuerfelbreite 40,
			' Abladeposition_rechts 30 and Stepweite 8: Moving runs -80, -72 and so on up to 168,
			' which is 32 frames. It stops at 168 because 176 would pass 170. If the start already
			' lies past the stop, no frame is drawn.
			For Moving=(Lokbild_R_Takt1.BackgroundImage.Width * -1) To (X_Wert * Wuerfelbreite - Abladeposition_rechts) Step Stepweite
				
				' Every frame is bracketed by Zeitmessung_On and Zeitmessung_Off, with
				' Zuggeschwindigkeit passed while driving.
				Call Zeitmessung_On()
				' After Next, Moving has gone one step past the stop, so Merker is what keeps the
				' X of the last frame actually drawn; the unload animation places the load from
				' it.
				Merker = Moving 'Wert merken
				
				TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel)
				
				'Der StartPunkt für Lok wird beim jedem Schleifen-Durchlauf anders gesetzt
				Ziel_lok.X = Moving
				
				' With Schienenebene False the rails go down before the load and train; with True
				' they are drawn last, over the train.
				If Schienenebene = False Then
					TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel) ' liegt unter dem Zug
				End If
				
				If Ladung_anzeigen Then
					' The load follows the train at an offset of xPosLadung from its left edge, at
					' a fixed yPosLadung. Moving 168 with xPosLadung 12 draws it at x 180.
					Dim Ziel_ladung As Rectangle = New Rectangle(Moving + xPosLadung, yPosLadung, Ladungsbreite, Ladungshoehe)
					TempGrafik_Lok.DrawImage(LadungBMP.BackgroundImage, Ziel_ladung, Quelle_ladung, GraphicsUnit.Pixel)
				End If
				
				
				' Takt 1 to 8 selects one of the eight driving pictures. Any other Takt value
				' draws no locomotive in that frame.
				Select Case (Takt - 1)
					
					Case 0
						'1.Takt
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
						
					Case 1
						'2.Takt
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
						
					Case 2
						'3.Takt
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
						
					Case 3
						'4.Takt
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
						
					Case 4
						'5.Takt
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
						
					Case 5
						'6.Takt
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
						
					Case 6
						'7.Takt
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
						
					Case 7
						'8.Takt
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
						
				End Select 'select case
				
				If Schienenebene = True Then
					TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
				End If
				
				' Takt_erhöhen runs after the picture is chosen, so the next frame uses the next
				' Takt value.
				Call Takt_erhöhen()
				Zug.BackgroundImage = TempBild_Lok 'dann im Form anzeigen
				' Refresh repaints Zug at once. The loop never returns to the message loop, so
				' without it the frames would not show as they are drawn.
				Zug.Refresh()
				Call Zeitmessung_Off(Zuggeschwindigkeit)
				
			Next Moving
			
			' Ziel_lok.X still holds the last drawn X, so the standing frame 1 lands where the
			' loop stopped. If the loop ran zero times, X is still 0 and Merker is not updated.
			If Schienenebene = False Then
				TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
			End If
			
			' The row is not copied again before this, so standing picture 1 is drawn over the
			' last loop frame at the same X.
			TempGrafik_Lok.DrawImage(Lokbild_R_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel) 'muss angezeigt bleiben
			If Schienenebene = True Then
				TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
			End If
			
			Zug.BackgroundImage = TempBild_Lok 'dann im Form anzeigen
			Zug.Refresh()
		Else
			If richtung = 0 Then
				
				' This mirrors the right approach: the train enters at x ScreenBreite and steps
				' left to X_Wert * Wuerfelbreite - Abladeposition_links. ScreenBreite 640, a
				' target of 190 and Stepweite 8 give 640, 632 and so on down to 192, which is 57
				' frames.
				For Moving=ScreenBreite To (X_Wert * Wuerfelbreite - Abladeposition_links) Step (Stepweite * -1)
					
					Call Zeitmessung_On()
					Merker = Moving 'Wert merken
					
					TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel)
					
					'Der StartPunkt für Lok wird beim jedem Schleifen-Durchlauf anders gesetzt
					Ziel_lok.X = Moving
					
					If Schienenebene = False Then
						TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel) ' liegt unter dem Zug
					End If
					
					If Ladung_anzeigen Then
						' The load is mirrored about the train, with xPosLadung measured from the
						' train's right edge. Moving 192, Lokbreite 80, xPosLadung 12 and
						' Ladungsbreite 20 put it at x 240.
						Dim Ziel_ladung As Rectangle = New Rectangle(Moving + Lokbreite - xPosLadung - Ladungsbreite, yPosLadung, Ladungsbreite, Ladungshoehe)
						TempGrafik_Lok.DrawImage(LadungBMP.BackgroundImage, Ziel_ladung, Quelle_ladung, GraphicsUnit.Pixel)
					End If
					
					
					' The same Takt rule as driving right applies, using the L pictures.
					Select Case (Takt - 1)
						
						Case 0
							'1.Takt
							TempGrafik_Lok.DrawImage(Lokbild_L_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
							
						Case 1
							'2.Takt
							TempGrafik_Lok.DrawImage(Lokbild_L_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
							
						Case 2
							'3.Takt
							TempGrafik_Lok.DrawImage(Lokbild_L_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
							
						Case 3
							'4.Takt
							TempGrafik_Lok.DrawImage(Lokbild_L_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
							
						Case 4
							'5.Takt
							TempGrafik_Lok.DrawImage(Lokbild_L_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
							
						Case 5
							'6.Takt
							TempGrafik_Lok.DrawImage(Lokbild_L_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
							
						Case 6
							'7.Takt
							TempGrafik_Lok.DrawImage(Lokbild_L_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
							
						Case 7
							'8.Takt
							TempGrafik_Lok.DrawImage(Lokbild_L_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
							
					End Select 'select case
					
					If Schienenebene = True Then
						TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
					End If
					
					Call Takt_erhöhen()
					Zug.BackgroundImage = TempBild_Lok 'dann im Form anzeigen
					Zug.Refresh()
					Call Zeitmessung_Off(Zuggeschwindigkeit)
					
				Next Moving
				
				If Schienenebene = False Then
					TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
				End If
				TempGrafik_Lok.DrawImage(Lokbild_L_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel) 'muss angezeigt bleiben
				If Schienenebene = True Then
					TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
				End If
				Zug.BackgroundImage = TempBild_Lok 'dann im Form anzeigen
				Zug.Refresh()
			End If
			
		End If
		
		'Pause zwischen dem weg fahren der Lok und dem Abladen der Ladungen!
		Call Pause_machen(PausevorAbladen)
		
		
		'**********************************
		'kurzer Takt fürs Abladen (optional)
		'*************************************
		
		If Ablade_Animation > 0 Then
			' Frame i reads WinkelAbladen, xPosAbladen and yPosAbladen at index i - 1, so these
			' arrays need at least Ablade_Animation entries from index 0. Abladen pictures exist
			' only for 1 to 8, so frames above 8 show the load without a locomotive.
			If richtung = 1 Then
				For i=1 To Ablade_Animation
					Call Zeitmessung_On()
					' The train is not moving here. Each frame starts again from the plan row, so
					' the load at the previous angle is wiped.
					TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel)
					If Not Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel) ' liegt unter dem Zug
					
					
					If Ladung_anzeigen = True Then
						'LadungBMP rotieren
						RotateBitmap = New Bitmap(LadungBMP.BackgroundImage)
						If LadungRotateBMP.BackgroundImage IsNot Nothing Then LadungRotateBMP.BackgroundImage.Dispose() ' Releases the last frame's picture.
						' Driving right rotates by 360 minus the stored angle and driving left by
						' the angle itself, so the two directions tilt the load as mirror images.
						' WinkelAbladen(0) of 30 gives 330 here and 30 on the left.
						LadungRotateBMP.BackgroundImage = Rotate_Bitmap(RotateBitmap, 360 - WinkelAbladen(i - 1), 1)
						' A fresh copy of LadungBMP's picture is made for each rotation and
						' released right after. LadungBMP.BackgroundImage itself is never passed
						' to Rotate_Bitmap.
						RotateBitmap.Dispose()
						
						Dim Ladung_Quelle_rotate_1 As Rectangle = New Rectangle(0, 0, LadungRotateBMP.BackgroundImage.Width, LadungRotateBMP.BackgroundImage.Height)
						' The rotated picture is drawn unscaled at its own size, offset from
						' Merker (the approach's stop X) and not from Ziel_lok.
						Dim Ladung_Ziel_rotate_1 As Rectangle = New Rectangle(Merker + xPosAbladen(i - 1), yPosAbladen(i - 1), LadungRotateBMP.BackgroundImage.Width, LadungRotateBMP.BackgroundImage.Height)
						TempGrafik_Lok.DrawImage(LadungRotateBMP.BackgroundImage, Ladung_Ziel_rotate_1, Ladung_Quelle_rotate_1, GraphicsUnit.Pixel)
					End If
					If i = 1 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 2 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 3 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 4 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 5 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 6 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 7 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 8 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
					'liegt über dem Zug
					Zug.BackgroundImage = TempBild_Lok
					'dann im Form anzeigen
					Zug.Refresh()
					' Unload frames are paced with Abladegeschwindigkeit instead of
					' Zuggeschwindigkeit.
					Call Zeitmessung_Off(Abladegeschwindigkeit)
					
				Next i
			ElseIf richtung = 0 Then 
				For i=1 To Ablade_Animation
					' beim Abladen: anderer AbladeBild - Animation
					Call Zeitmessung_On()
					TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel)
					If Not Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel) ' liegt unter dem Zug
					
					If Ladung_anzeigen = True Then
						'LadungBMP rotieren
						RotateBitmap = New Bitmap(LadungBMP.BackgroundImage)
						If LadungRotateBMP.BackgroundImage IsNot Nothing Then LadungRotateBMP.BackgroundImage.Dispose() ' Releases the last frame's picture.
						LadungRotateBMP.BackgroundImage = Rotate_Bitmap(RotateBitmap, WinkelAbladen(i - 1), 1)
						RotateBitmap.Dispose()
						
						Dim Ladung_Quelle_rotate_2 As Rectangle = New Rectangle(0, 0, LadungRotateBMP.BackgroundImage.Width, LadungRotateBMP.BackgroundImage.Height)
						' This mirrors the right-hand placement, subtracting Ladungsbreite, which
						' is the unrotated width. Merker 192, LokBreite 80, xPosAbladen(0) 10 and
						' Ladungsbreite 20 put the load at x 242.
						Dim Ladung_Ziel_rotate_2 As Rectangle = New Rectangle(Merker + LokBreite - xPosAbladen(i - 1) - Ladungsbreite, yPosAbladen(i - 1), LadungRotateBMP.BackgroundImage.Width, LadungRotateBMP.BackgroundImage.Height)
						TempGrafik_Lok.DrawImage(LadungRotateBMP.BackgroundImage, Ladung_Ziel_rotate_2, Ladung_Quelle_rotate_2, GraphicsUnit.Pixel)
					End If
					' AbladeBild draufzeichnen
					If i = 1 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 2 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 3 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 4 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 5 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 6 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 7 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 8 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If Schienenebene Then _
					TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
					Zug.BackgroundImage = TempBild_Lok
					' liegt über dem Zug
					'dann im Form anzeigen
					Zug.Refresh()
					Call Zeitmessung_Off(Abladegeschwindigkeit)
					
				Next i
			End If
		End If
		
		' Pause zwischen dem Abladen der Ladungen von der Lok und dem Zurückfahren der Lok!
		Call Pause_machen(Abladepause)
		
		'An der akt. Position einen Würfel Gleisbild malen zum Abladen
		
		Dim Gleisbild_Quelle_rect As Rectangle = New Rectangle(X_Wert * Wuerfelbreite, Y_Wert * Wuerfelhoehe, Wuerfelbreite, Wuerfelhoehe)
		' Source and destination are the same cube. X_Wert 5 with Wuerfelbreite 40 covers x 200 to
		' 239. Every later frame copies its background from TempBild_Gleisplan.
		Dim Gleisbild_Ziel_rect As Rectangle = New Rectangle(X_Wert * Wuerfelbreite, Y_Wert * Wuerfelhoehe, Wuerfelbreite, Wuerfelhoehe)
		
		' This writes into TempBild_Gleisplan itself, so the cube stays in the plan and every
		' later row copy shows it. From here on no separate load is drawn.
		TempGrafik_Gleisplan.DrawImage(Gleisbild.BackgroundImage, Gleisbild_Ziel_rect, Gleisbild_Quelle_rect, GraphicsUnit.Pixel)
		
		
		'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'den Zug unmittelbar am Würfel stehend malen  - aber nicht bewegen
		TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel) ' liegt unter dem Zug
		
		' The standing frame starts from the updated row, so the new cube appears together with
		' the stopped train.
		If Not Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
		' With no unload animation the train stands as driving picture 1. Otherwise it keeps its
		' last unload picture, number Ablade_Animation, which exists only for values 1 to 8.
		If Ablade_Animation = 0 Then
			If richtung = 1 Then
				TempGrafik_Lok.DrawImage(Lokbild_R_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
			ElseIf richtung = 0 Then 
				TempGrafik_Lok.DrawImage(Lokbild_L_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
			End If
			
		Else
			If richtung = 1 Then
				' beim Abladen: anderer AbladeBild - Animation (1.TaktBild)
				' AbladeBild draufzeichnen
				If Ablade_Animation = 1 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 2 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 3 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 4 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 5 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 6 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 7 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 8 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
			ElseIf richtung = 0 Then 
				' beim Abladen: anderer AbladeBild - Animation
				If Ablade_Animation = 1 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 2 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 3 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 4 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 5 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 6 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 7 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				If Ablade_Animation = 8 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
			End If
		End If
		' The rails go over the train only when Schienenebene is True, matching the layering used
		' while driving.
		If Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
		Zug.BackgroundImage = TempBild_Lok

		' liegt über dem Zug
		'dann anzeigen

		Zug.Refresh()
		
		'an aktueller Stelle stehend malen
		'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		
		' Pause zwischen dem Abladen und der Weiterfahrt der Lok
		Call Pause_machen(Abladepause)
		
		' Plays the unload pictures backwards from Ablade_Animation down to 1. No load is drawn,
		' since the cube is already part of the plan.
		If Ablade_Animation > 0 And Abladen_Reverse = True Then
			'Taktbilder beim Abladen rückwärts abspielen
			If richtung = 1 Then
				' Ziel_lok still holds the approach's stop X, so the reversed pictures appear
				' exactly where the train stood.
				For i=Ablade_Animation To 1 Step -1
					
					Call Zeitmessung_On()
					TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel)
					If Not Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel) ' liegt unter dem Zug
					
					
					If i = 1 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 2 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 3 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 4 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 5 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 6 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 7 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 8 Then TempGrafik_Lok.DrawImage(Abladen_R_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
					' liegt über dem Zug
					Zug.BackgroundImage = TempBild_Lok
					'dann im Form anzeigen
					Zug.Refresh()
					Call Zeitmessung_Off(Abladegeschwindigkeit)
				Next i
				
			ElseIf richtung = 0 Then 
				
				' These are the same reversed frames using the left-hand Abladen pictures, again
				' above the cube painted into the plan.
				For i=Ablade_Animation To 1 Step -1
					
					Call Zeitmessung_On()
					TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel)
					If Not Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel) ' liegt unter dem Zug
					
					If i = 1 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 2 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 3 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 4 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 5 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 6 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 7 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If i = 8 Then TempGrafik_Lok.DrawImage(Abladen_L_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					If Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
					Zug.BackgroundImage = TempBild_Lok
					' liegt über dem Zug
					Zug.Refresh()
					' liegt über dem Zug
					Call Zeitmessung_Off(Abladegeschwindigkeit)
				Next i
			End If
		End If
		
		' After this pause Takt is reset, so departure always begins with driving picture 1,
		' whatever the approach left in Takt.
		Call Pause_machen(PausevorWeiterfahrt)
		
		'Takt nach geändertem Bild wieder auf 1 setzen für Weiterfahrt
		Takt = 1
		
		If richtung = 1 Then
			' Departure starts at the computed stop X, not at Merker, and ends at the last step
			' not above ScreenBreite. In the right-hand example it starts at 170, while the train
			' stood at 168.
			For Moving=(X_Wert * Wuerfelbreite - Abladeposition_rechts) To ScreenBreite Step Stepweite
				
				Call Zeitmessung_On()
				
				TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel)
				
				'aktuellen PicHintergrund anstelle vom Löschbild einsetzen
				Ziel_lok.X = Moving
				If Not Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel) ' liegt unter dem Zug
				
				' Departure frames draw no load, and Takt keeps cycling through the driving
				' pictures as on approach.
				Select Case (Takt - 1)
					
					Case 0
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 1
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 2
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 3
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 4
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 5
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 6
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 7
						TempGrafik_Lok.DrawImage(Lokbild_R_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				End Select 'select case
				
				If Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
				Call Takt_erhöhen()
				Zug.BackgroundImage = TempBild_Lok 'dann anzeigen
				Zug.Refresh()
				Call Zeitmessung_Off(Zuggeschwindigkeit)
			Next Moving
			
		ElseIf richtung = 0 Then 
			' Lok fährt links aus der Form
			
			' fahrt beim letzten Schleifendurchgang aus der Form heraus
			For Moving=(X_Wert * Wuerfelbreite - Abladeposition_links) To (Lokbild_L_Takt1.BackgroundImage.Width * -1) Step (Stepweite * -1)
				
				' The left departure ends at minus the width of Lokbild_L_Takt1. Starting at 190
				' with Stepweite 8 and width 80, the last frame is at -74, leaving 6 pixels on the
				' row until Zug is hidden.
				Call Zeitmessung_On()
				
				TempGrafik_Lok.DrawImage(TempBild_Gleisplan, Ziel_Gleisplan, Quelle_Gleisplan, GraphicsUnit.Pixel)
				
				'aktuellen PicHintergrund anstelle vom Löschbild einsetzen
				Ziel_lok.X = Moving
				If Not Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel) ' liegt unter dem Zug
				
				
				Select Case (Takt - 1)
					
					Case 0
						TempGrafik_Lok.DrawImage(Lokbild_L_Takt1.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 1
						TempGrafik_Lok.DrawImage(Lokbild_L_Takt2.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 2
						TempGrafik_Lok.DrawImage(Lokbild_L_Takt3.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 3
						TempGrafik_Lok.DrawImage(Lokbild_L_Takt4.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 4
						TempGrafik_Lok.DrawImage(Lokbild_L_Takt5.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 5
						TempGrafik_Lok.DrawImage(Lokbild_L_Takt6.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 6
						TempGrafik_Lok.DrawImage(Lokbild_L_Takt7.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
					Case 7
						TempGrafik_Lok.DrawImage(Lokbild_L_Takt8.BackgroundImage, Ziel_lok, Quelle_lok, GraphicsUnit.Pixel)
				End Select 'select case
				If Schienenebene Then TempGrafik_Lok.DrawImage(Schienenbild.BackgroundImage, Ziel_Schiene, Quelle_Schiene, GraphicsUnit.Pixel)
				
				Call Takt_erhöhen()
				Zug.BackgroundImage = TempBild_Lok 'dann anzeigen
				Zug.Refresh()
				Call Zeitmessung_Off(Zuggeschwindigkeit)
			Next Moving
			
		End If
		
		'Lok wird bei der Weiterfahrt unsichtbar
		Zug.Visible = False
		' Zug is hidden wherever the last frame ended. DoEvents then lets the form handle messages
		' queued during the blocking animation before control returns.
		Application.DoEvents()
	End Sub
#End Region
	
End Class
