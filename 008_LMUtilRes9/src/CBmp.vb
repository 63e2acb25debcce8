' Wraps a GDI+ Bitmap with loading (GDI+ first, DevIL as fallback), export, drawing, resizing,
' nested pixel locking and mask-based composition. Many members return quietly, or give 0 or
' Nothing, when Active reports that no bitmap is held. Raw pixel access goes through Lock and
' Unlock. They keep a nesting count, so only the outermost pair calls LockBits and UnlockBits, and
' Scan0 and Stride read the data of that outermost lock. ApplyMaskColor clears the image and
' rebuilds it through one of two builders, which load source and mask images as further CBmp
' instances, lock them, walk every pixel with Marshal reads and writes, and unlock them before
' returning the new Bitmap.
Imports DevIL
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

Public Class CBmp
   Public m_bmp As Bitmap = Nothing
   ''' <summary>
   ''' Lock nesting counter: 0 means unlocked, and each outstanding Lock lowers it by one, so -2
   ''' means two nested locks.
   ''' </summary>
   Private m_datalock As Int32 = 0
   ''' <summary>
   ''' Holds the result of the outermost LockBits call, and is reused by nested locks and by Scan0
   ''' and Stride.
   ''' </summary>
   Private m_bmdata As BitmapData = Nothing
   Public Sub New()
   End Sub
   Public Sub New(ByVal w As Int32, ByVal h As Int32, ByVal pf As PixelFormat)
      Clear()
      ' Blocks until queued finalizers, such as those of dropped bitmaps, have run, and only then
      ' allocates the new bitmap.
      System.GC.WaitForPendingFinalizers()
      m_bmp = New Bitmap(w, h, pf)
   End Sub
   Public Sub New(ByVal fname As String)
      ' An empty name or a missing file leaves the object inactive, with no exception.
      If fname = "" Then Return
      If Not File.Exists(fname) Then Return
      ' GDI+ decoding is tried first. Any failure other than FileNotFoundException falls back to
      ' DevIL, and if that also throws, the object is left inactive.
      Try
         LoadViaMicrosoft(fname)
      Catch exf As FileNotFoundException
         Clear()
      Catch ex As Exception
         Try
            LoadViaDevil(fname)
         Catch
            Clear()
         End Try
      End Try
   End Sub
   Private Sub LoadViaDevil(ByVal fname As String)
      m_bmp = DevIL.DevIL.LoadBitmap(fname)
   End Sub
   Private Sub LoadViaMicrosoft(ByVal fname As String)
      Dim filereader As FileStream
      ' The file is read whole and closed before decoding, so the Bitmap is built from an
      ' in-memory copy rather than from the open file.
      filereader = New FileStream(fname, FileMode.Open, FileAccess.Read)
      Dim sglen As Int32 = filereader.Length
      Dim imgarr(sglen) As Byte
      filereader.Read(imgarr, 0, sglen)
      filereader.Flush()
      filereader.Close()
      filereader.Dispose()
      filereader = Nothing
      Dim mysg As New System.IO.MemoryStream(imgarr)
      System.GC.WaitForPendingFinalizers()
      m_bmp = New Bitmap(mysg)
      mysg.Flush()
      mysg.Close()
      mysg.Dispose()
      mysg = Nothing
   End Sub
   Public Sub Export(ByVal fname As String, ByVal format As ImageFormat)
      If Active() = False Then Return
      Dim filewriter As FileStream
      filewriter = New FileStream(fname, FileMode.Create, FileAccess.Write)
      ' Format is compared by reference against the shared ImageFormat properties. Any format that
      ' none of these checks matches, including Png, is written as PNG.
      If format Is ImageFormat.Bmp Or format Is ImageFormat.Emf Or _
      format Is ImageFormat.Exif Or format Is ImageFormat.Gif Or _
      format Is ImageFormat.Icon Or format Is ImageFormat.Jpeg Or _
      format Is ImageFormat.Tiff Or format Is ImageFormat.Wmf Then
         m_bmp.Save(filewriter, format)
      Else
         m_bmp.Save(filewriter, ImageFormat.Png)
      End If
      filewriter.Flush()
      filewriter.Close()
      filewriter.Dispose()
      filewriter = Nothing
   End Sub
   Public Sub FromHBitmap(ByVal hbitmap As IntPtr)
      Clear()
      System.GC.WaitForPendingFinalizers()
      m_bmp = Bitmap.FromHbitmap(hbitmap)
   End Sub
   Public Sub FromBitmap(ByVal bm As Bitmap)
      Clear()
      System.GC.WaitForPendingFinalizers()
      m_bmp = New Bitmap(bm)
   End Sub
   ''' <summary>
   ''' If a lock is outstanding, the bits are unlocked once, whatever the nesting depth, and the
   ''' counter is reset so that a later Lock starts fresh.
   ''' </summary>
   Public Sub Clear()
      If m_datalock <> 0 Then
         m_bmp.UnlockBits(m_bmdata)
      End If
      m_datalock = 0
      m_bmp = Nothing
   End Sub
   Public Function Active() As Boolean
      Return (m_bmp Is Nothing) = False
   End Function
   Public ReadOnly Property Width() As Int32
      Get
         If Active() = False Then Return 0
         Return m_bmp.Width
      End Get
   End Property
   Public ReadOnly Property Height() As Int32
      Get
         If Active() = False Then Return 0
         Return m_bmp.Height
      End Get
   End Property

   ''' <summary>
   ''' Only meaningful between Lock and its matching Unlock, because m_bmdata is filled only by
   ''' LockBits.
   ''' </summary>
   Public ReadOnly Property Scan0() As IntPtr
      Get
         If Active() = False Then Return Nothing
         Return m_bmdata.Scan0
      End Get
   End Property

   Public ReadOnly Property Stride() As Int32
      Get
         If Active() = False Then Return 0
         Return m_bmdata.Stride
      End Get
   End Property
   Public Sub Draw(ByVal gc As Graphics, ByVal x As Int32, ByVal y As Int32)
      If Active() = False Then Return
      gc.DrawImage(m_bmp, x, y)
   End Sub
   Public Sub Draw(ByVal gc As Graphics, ByVal x As Int32, ByVal y As Int32, ByVal w As Int32, ByVal h As Int32)
      If Active() = False Then Return
      ' Exceptions raised by DrawImage are swallowed, so a failed scaled draw just draws nothing.
      Try
         gc.DrawImage(m_bmp, x, y, w, h)
      Catch
      End Try
   End Sub
   ''' <summary>
   ''' Computes an aspect-preserving rectangle centred in the destination. For example, with a
   ''' 200x100 source in a 100x100 destination, 0.5 is less than 1.0, so Height = Int(100*100/200 +
   ''' 0.5) = 50 and Y = Int((100-50)/2) = 25. With no bitmap, or any zero size, the full
   ''' destination rectangle is returned.
   ''' </summary>
   Public Sub GetBmpBestFitRect(ByVal nDestWidth As Int32, ByVal nDestHeight As Int32, ByRef rect As Rectangle)
      rect.X = 0
      rect.Y = 0
      rect.Width = nDestWidth
      rect.Height = nDestHeight
      If Active() = False Then Return
      Dim nSrcWidth As Int32
      Dim nSrcHeight As Int32
      nSrcWidth = m_bmp.Width
      nSrcHeight = m_bmp.Height
      If nSrcWidth = 0 Or nSrcHeight = 0 Or nDestWidth = 0 Or nDestHeight = 0 Then Return
      If nDestWidth / nSrcWidth = nDestHeight / nSrcHeight Then Return
      ' The destination is relatively wider than the source, so the height is kept, and the width
      ' is scaled, rounded by the +0.5 and centred horizontally.
      If nDestWidth / nSrcWidth > nDestHeight / nSrcHeight Then
         rect.Width = Int((nDestHeight * nSrcWidth) / nSrcHeight + 0.5)
         rect.X = Int((nDestWidth - rect.Width) / 2)
      Else
         rect.Height = Int((nDestWidth * nSrcHeight) / nSrcWidth + 0.5)
         rect.Y = Int((nDestHeight - rect.Height) / 2)
      End If
   End Sub
   Public Sub DrawBestFit(ByVal gc As Graphics, ByVal x As Int32, ByVal y As Int32, ByVal w As Int32, ByVal h As Int32)
      If Active() = False Then Return
      Dim rect As Rectangle
      GetBmpBestFitRect(w, h, rect)
      ' The fit rectangle is relative to (0,0), so it is shifted by x and y before drawing.
      gc.DrawImage(m_bmp, CType(x + rect.X, Int32), CType(y + rect.Y, Int32), rect.Width, rect.Height)
   End Sub
   Public Sub BitmapResize(ByVal newW As Int32, ByVal newH As Int32)
      If Active() = False Then Return
      Dim pf As PixelFormat
      pf = m_bmp.PixelFormat
      ' Graphics.FromImage cannot draw onto indexed formats, so the resized copy uses 32bpp ARGB
      ' instead.
      If (pf And PixelFormat.Indexed) Then
         pf = PixelFormat.Format32bppArgb
      End If
      Dim new_bm As Bitmap
      Dim new_gc As Graphics
      System.GC.WaitForPendingFinalizers()
      new_bm = New Bitmap(newW, newH, pf)
      new_gc = Graphics.FromImage(new_bm)
      ' Stretches the whole old image onto the new size, and the new bitmap then replaces the held
      ' one.
      new_gc.DrawImage(m_bmp, 0, 0, newW, newH)
      m_bmp = new_bm
   End Sub
   Public Sub SetTransparentColorEnable(ByVal colorref As Color)
      If Active() = False Then Return
      m_bmp.MakeTransparent(colorref)
   End Sub
   ''' <summary>
   ''' GDI handle with transparent areas shown over white. The caller owns the handle and must
   ''' release it with DeleteObject.
   ''' </summary>
   Public Function GetHBitmap() As IntPtr
      Return m_bmp.GetHbitmap(Color.White)
   End Function
   Public Function GetBPP() As Int32
      Return Bitmap.GetPixelFormatSize(m_bmp.PixelFormat)
   End Function
   ''' <summary>
   ''' Only the first Lock at depth 0 calls LockBits with the requested format. Nested calls ignore
   ''' pf and return the existing Scan0. Each call must be paired with an Unlock.
   ''' </summary>
   Public Function Lock(ByVal pf As PixelFormat) As IntPtr
      If Active() = False Then Return Nothing
      m_datalock = m_datalock - 1
      If m_datalock <> -1 Then Return m_bmdata.Scan0
      Dim r As Rectangle
      r.Width = m_bmp.Width
      r.Height = m_bmp.Height
      Try
         m_bmdata = m_bmp.LockBits(r, Imaging.ImageLockMode.ReadOnly, pf)
      Catch ex As Exception
         Return Nothing
      End Try
      Return m_bmdata.Scan0
   End Function
   Public Sub Unlock()
      If Active() = False Then Return
      m_datalock = m_datalock + 1
      ' The bits are released only when the count climbs back to 0, that is, at the Unlock
      ' matching the outermost Lock.
      If m_datalock <> 0 Then Return
      m_bmp.UnlockBits(m_bmdata)
   End Sub
   ''' <summary>
   ''' Composites colour 2 with coverage t2 over colour 1 with coverage t1. For example, t1 = t2 =
   ''' 0.5 gives t3 = 1 - 0.5*0.5 = 0.75, and with r1 = 255 and r2 = 100, r3 = (50 + 63.75)/0.75 ≈
   ''' 152. A combined coverage at or below cliptrans yields fully transparent black. Channels are
   ''' clamped to 0..255.
   ''' </summary>
   Private Sub CombinedPixel(ByVal r1 As Int32, ByVal g1 As Int32, ByVal b1 As Int32, _
                             ByVal t1 As Double, ByVal r2 As Int32, ByVal g2 As Int32, _
                             ByVal b2 As Int32, ByVal t2 As Double, ByRef r3 As Int32, _
                             ByRef g3 As Int32, ByRef b3 As Int32, ByRef t3 As Double, ByVal cliptrans As Double)
      t3 = 1.0 - (1.0 - t2) * (1.0 - t1)
      If t3 > 1.0 Then t3 = 1.0
      If t3 <= cliptrans Then
         r3 = 0 : g3 = 0 : b3 = 0 : t3 = 0
         Return
      End If
      If r1 = 0 Then
         r3 = CInt((r2 * t2) / t3)
      Else : r3 = CInt((r2 * t2 + r1 * t1 * (1.0 - t2)) / t3)
      End If
      If g1 = 0 Then
         g3 = CInt((g2 * t2) / t3)
      Else : g3 = CInt((g2 * t2 + g1 * t1 * (1.0 - t2)) / t3)
      End If
      If b1 = 0 Then
         b3 = CInt((b2 * t2) / t3)
      Else : b3 = CInt((b2 * t2 + b1 * t1 * (1.0 - t2)) / t3)
      End If
      If r3 < 0 Then r3 = 0
      If r3 > 255 Then r3 = 255
      If g3 < 0 Then g3 = 0
      If g3 > 255 Then g3 = 255
      If b3 < 0 Then b3 = 0
      If b3 > 255 Then b3 = 255
   End Sub
   ''' <summary>
   ''' Builds a 32bpp ARGB image from a grey base and a list of coloured masks. The base is read
   ''' from the src file, or is the constant after a "Value:" prefix. Each mask comes from an image
   ''' of matching size, or from the constant after its own "Value:" prefix. The first image loaded
   ''' fixes the size. If no image is loaded, wdest and hdest are used, with 100 replacing a zero.
   ''' </summary>
   Public Function ApplyMaskColorOri(ByVal wdest As Int32, ByVal hdest As Int32, ByVal list() As CMask, ByVal src As String) As Bitmap
      Dim listcount As Int32 = list.Count
      Dim r1 As Int32, g1 As Int32, b1 As Int32, r2 As Int32, g2 As Int32, b2 As Int32, w1 As Int32, h1 As Int32
      Dim bmpsrc As CBmp = Nothing
      Dim rt As Int32
      Dim gt As Int32
      Dim bt As Int32
      Dim r3 As Int32
      Dim g3 As Int32
      Dim b3 As Int32
      Dim t1 As Double
      Dim t2 As Double
      Dim t3 As Double
      Dim tt As Double
      Dim rect As New Rectangle(0, 0, 0, 0)
      Dim w As Int32
      Dim h As Int32
      Dim x As Int32
      Dim y As Int32
      Dim i As Int32
      Dim c As Byte
      Dim bmdata As IntPtr = Nothing
      Dim bmdest As IntPtr = Nothing
      Dim cm As CMask = Nothing
      Dim cm1 As CMask = Nothing
      Dim cm2 As CMask = Nothing
      Dim bmdestw As CBmp
      Dim maskcolor As CMaskColor
      Dim mask As Int32
      Dim alp As Byte
      Dim alpf As Double
      Dim idxcm As Int32
      If src.IndexOf("Value:") < 0 Then
         Try
            bmpsrc = New CBmp(src)
         Catch ex As Exception
            Return Nothing
         End Try
         rect.Width = bmpsrc.Width
         rect.Height = bmpsrc.Height
         ' Locked as 24bpp, where byte 0 of each pixel is blue, and that byte is later read as the
         ' base grey level.
         bmdata = bmpsrc.Lock(Imaging.PixelFormat.Format24bppRgb)
      Else : c = CByte(CInt(src.Substring(6)))
      End If
      For idxcm = 0 To listcount - 1
         cm = list(idxcm)
         If idxcm = 0 Then
            cm1 = cm
         ElseIf idxcm = 1 Then
            cm2 = cm
         End If
         If cm.filename.IndexOf("Value:") < 0 Then
            ' Reset first, so an image mask that fails to load or has the wrong size ends up
            ' contributing a constant 0.
            cm.ValueMask = 0
            Try
               cm.bitmapmask = New CBmp(cm.filename)
            Catch ex As Exception
               Return Nothing
            End Try
            If cm.bitmapmask.Active() = False Then
               cm.bitmapmask = Nothing
               cm.bits = Nothing
            Else
               w1 = cm.bitmapmask.Width
               h1 = cm.bitmapmask.Height
               If rect.Width = 0 And rect.Height = 0 Then
                  rect.Width = w1
                  rect.Height = h1
               End If
               ' A mask image whose size differs from the established size is dropped rather than
               ' scaled.
               If rect.Width <> w1 Or rect.Height <> h1 Then
                  cm.bitmapmask = Nothing
                  cm.bits = Nothing
               Else
                  cm.bits = cm.bitmapmask.Lock(Imaging.PixelFormat.Format24bppRgb)
               End If
            End If
         Else
            cm.bitmapmask = Nothing
            cm.bits = Nothing
            cm.ValueMask = CInt(cm.filename.Substring(6))
         End If
      Next
      If rect.Width = 0 And rect.Height = 0 Then
         If wdest = 0 Then
            rect.Width = 100
         Else
            rect.Width = wdest
         End If
         If hdest = 0 Then
            rect.Height = 100
         Else
            rect.Height = hdest
         End If
      End If
      If wdest = 0 And hdest = 0 Then
         wdest = rect.Width
         hdest = rect.Height
      End If
      w = rect.Width
      h = rect.Height
      Try
         bmdestw = New CBmp(w, h, Imaging.PixelFormat.Format32bppArgb)
      Catch ex As Exception
         Return Nothing
      End Try
      bmdest = bmdestw.Lock(Imaging.PixelFormat.Format32bppArgb)
      r1 = r2 = rt = r3 = 0
      g1 = g2 = gt = g3 = 0
      b1 = b2 = bt = b3 = 0
      t3 = 255.0
      For y = 0 To h - 1
         For x = 0 To w - 1
            If bmdata <> IntPtr.Zero Then
               c = Marshal.ReadByte(bmdata, y * bmpsrc.Stride + x * 3)
            End If
            ' Pure black or pure white base pixels are copied as opaque grey, and the masks are
            ' not applied to them.
            If c = 0 Or c = 255 Then
               i = y * bmdestw.Stride + x * 4
               Marshal.WriteByte(bmdestw.Scan0, i, c)
               Marshal.WriteByte(bmdestw.Scan0, i + 1, c)
               Marshal.WriteByte(bmdestw.Scan0, i + 2, c)
               Marshal.WriteByte(bmdestw.Scan0, i + 3, 255)
            Else
               ' A grey up to 127 becomes black with coverage 1 - c/127, and a higher grey becomes
               ' white with coverage (c-127)/127. For example, c = 200 gives white at 73/127 ≈
               ' 0.57. The mask colour is also scaled by c/127.
               alpf = c / 127.0
               If c <= 127 Then
                  r1 = 0 : g1 = 0 : b1 = 0
                  t1 = 1.0 - alpf
               Else
                  r1 = 255 : g1 = 255 : b1 = 255
                  t1 = (c - 127) / 127.0
               End If
               ' The first two masks come from the cached cm1 and cm2, and the rest are read from
               ' the list.
               For idxcm = 0 To listcount - 1
                  If idxcm = 0 Then
                     cm = cm1
                  ElseIf idxcm = 1 Then
                     cm = cm2
                  Else
                     cm = list(idxcm)
                  End If
                  maskcolor = cm.maskcolor
                  ' An image mask reads its blue byte at this pixel. A constant mask uses
                  ' ValueMask. Either value is weighted by the mask colour's transparence and then
                  ' mapped to 0..1 coverage.
                  If cm.bits <> Nothing Then
                     mask = Marshal.ReadByte(cm.bits, y * cm.bitmapmask.Stride + x * 3)
                  Else
                     mask = cm.ValueMask
                  End If
                  mask = mask * maskcolor.transparence
                  r2 = maskcolor.r * alpf
                  g2 = maskcolor.g * alpf
                  b2 = maskcolor.b * alpf
                  t2 = mask / 255.0
                  ' The first mask is composited over the base. Each later mask is composited over
                  ' the base too, and the result so far is then laid on top of that.
                  If idxcm = 0 Then
                     CombinedPixel(r1, g1, b1, t1, r2, g2, b2, t2, r3, g3, b3, t3, 0.008)
                  Else
                     CombinedPixel(r1, g1, b1, t1, r2, g2, b2, t2, rt, gt, bt, tt, 0.00005)
                     CombinedPixel(rt, gt, bt, tt, r3, g3, b3, t3, r3, g3, b3, t3, 0.00005)
                  End If
               Next
               ' Coverage becomes the alpha byte. Fully transparent pixels are stored as white,
               ' and others are stored in B, G, R order, as the 32bpp ARGB memory layout requires.
               alp = t3 * 255.0
               i = y * bmdestw.Stride + x * 4
               Marshal.WriteByte(bmdestw.Scan0, i + 3, alp)
               If alp = 0 Then
                  Marshal.WriteByte(bmdestw.Scan0, i, 255)
                  Marshal.WriteByte(bmdestw.Scan0, i + 1, 255)
                  Marshal.WriteByte(bmdestw.Scan0, i + 2, 255)
               Else
                  Marshal.WriteByte(bmdestw.Scan0, i, CByte(b3))
                  Marshal.WriteByte(bmdestw.Scan0, i + 1, CByte(g3))
                  Marshal.WriteByte(bmdestw.Scan0, i + 2, CByte(r3))
               End If
            End If
         Next
      Next
      If bmpsrc Is Nothing = False Then
         bmpsrc.Unlock()
         bmpsrc.Finalize()
      End If
      bmdestw.Unlock()
      ' Unlocks each mask image and clears the bitmapmask and bits fields, so the CMask entries
      ' keep no locked bitmap after the call.
      For idxcm = 0 To listcount - 1
         cm = list(idxcm)
         If cm.bitmapmask Is Nothing = False Then
            cm.bitmapmask.Unlock()
            cm.bitmapmask.Finalize()
            cm.bitmapmask = Nothing
            cm.bits = Nothing
         End If
      Next
      Return bmdestw.m_bmp
   End Function
   ''' <summary>
   ''' Requires exactly one mask. The output copies the source's B, G and R bytes and takes its
   ''' alpha from the mask's red byte (offset 2 in 24bpp memory order). If the mask fails to load or
   ''' its size differs, the opaque source bitmap is returned unchanged.
   ''' </summary>
   Public Function RebuildPNGfromJPGND(ByVal wdest As Int32, ByVal hdest As Int32, ByVal list() As CMask, _
                   ByVal src As String) As Bitmap
      Dim listcount As Int32 = list.Count
      Dim cm As CMask = Nothing
      If listcount <> 1 Then Return Nothing
      Dim bmpsrc As New CBmp(src)
      If bmpsrc.Active() = False Then Return Nothing
      Dim s As Int32
      Dim t As Int32
      Dim u As Int32
      Dim maskcolor As CMaskColor
      cm = list(0)
      maskcolor = cm.maskcolor
      cm.bitmapmask = New CBmp(cm.filename)
      If cm.bitmapmask.Active() = False Then
         cm.bitmapmask = Nothing
         Return bmpsrc.m_bmp
      End If
      Dim rect As New Rectangle(0, 0, 0, 0)
      rect.Width = bmpsrc.Width
      rect.Height = bmpsrc.Height
      Dim w1 As Int32 = cm.bitmapmask.Width
      Dim h1 As Int32 = cm.bitmapmask.Height
      If rect.Width <> w1 Or rect.Height <> h1 Then
         cm.bitmapmask = Nothing
         Return bmpsrc.m_bmp
      End If
      Dim x As Int32
      Dim y As Int32
      Dim w As Int32 = rect.Width
      Dim h As Int32 = rect.Height
      Dim newbmp As New CBmp(w, h, Imaging.PixelFormat.Format32bppArgb)
      newbmp.Lock(Imaging.PixelFormat.Format32bppArgb)
      bmpsrc.Lock(Imaging.PixelFormat.Format24bppRgb)
      cm.bitmapmask.Lock(Imaging.PixelFormat.Format24bppRgb)
      Dim c As Byte
      For y = 0 To h - 1
         For x = 0 To w - 1
            s = y * bmpsrc.Stride + x * 3
            t = y * cm.bitmapmask.Stride + x * 3
            u = y * newbmp.Stride + x * 4
            c = Marshal.ReadByte(bmpsrc.Scan0, s)
            Marshal.WriteByte(newbmp.Scan0, u, c)
            c = Marshal.ReadByte(bmpsrc.Scan0, s + 1)
            Marshal.WriteByte(newbmp.Scan0, u + 1, c)
            c = Marshal.ReadByte(bmpsrc.Scan0, s + 2)
            Marshal.WriteByte(newbmp.Scan0, u + 2, c)
            c = Marshal.ReadByte(cm.bitmapmask.Scan0, t + 2)
            Marshal.WriteByte(newbmp.Scan0, u + 3, c)
         Next
      Next
      cm.bitmapmask.Unlock()
      cm.bitmapmask.Finalize()
      cm.bitmapmask = Nothing
      bmpsrc.Unlock()
      bmpsrc.Finalize()
      bmpsrc = Nothing
      newbmp.Unlock()
      Return newbmp.m_bmp
   End Function
   'w,h: optional
   'list: all register mask zones
   Public Sub ApplyMaskColor(ByVal w As Int32, ByVal h As Int32, ByVal list() As CMask, ByVal src As String)
      Dim listcount As Int32 = list.Count
      Clear()
      ' A src containing "jpgnd" together with a single mask uses the direct alpha rebuild, and
      ' anything else uses the compositing builder. A Nothing result leaves the object inactive.
      If src.IndexOf("jpgnd") >= 0 And listcount = 1 Then
         m_bmp = RebuildPNGfromJPGND(w, h, list, src)
      Else
         m_bmp = ApplyMaskColorOri(w, h, list, src)
      End If
   End Sub
   ''' <summary>
   ''' Tiles the bitmap at its natural size from (offsetx, offsety), skipping tiles that end at or
   ''' left of, or above, the origin. The do-while loops always place at least one tile per axis.
   ''' For example, w = 250 with a 100-wide tile gives columns at 0, 100 and 200.
   ''' </summary>
   Public Function DrawMosaic(ByVal gc As Graphics, ByVal offsetx As Int32, _
                              ByVal offsety As Int32, ByVal w As Int32, ByVal h As Int32) As Boolean
      If Active() = False Then Return False
      Dim x As Int32
      Dim y As Int32
      Dim w1 As Int32
      Dim h1 As Int32
      w1 = m_bmp.Width
      h1 = m_bmp.Height
      x = 0 - w1
      Do
         x = x + w1
         y = 0 - h1
         Do
            y = y + h1
            If offsetx + x + w1 > 0 Then
               If offsety + y + h1 > 0 Then
                  Draw(gc, offsetx + x, offsety + y)
               End If
            End If
         Loop While y + h1 < h
      Loop While x + w1 < w
      Return True
   End Function
End Class
