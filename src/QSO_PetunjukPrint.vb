''' <summary>
''' Shows a fixed help text, in Indonesian, on making QSL cards. It fills a rich text box when the
''' form loads and moves the window to point (0, 0). The text covers picture files, colours, where
''' the address goes, random pictures, the folder name, creating cards, e-mailing them and printing
''' labels. The Close button closes the form.
''' </summary>
Public Class QSO_PetunjukPrint

    Private Sub QSO_PetunjukPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(0, 0)
        ' The whole text is assigned again on every load, so any edit typed into the box is gone
        ' the next time the form opens. The h_/v_ picture names it describes are the prefixes
        ' QSO_Premium adds when it copies a picture.
        RtbPetunjuk.Text = "Petunjuk membuat QSL Card" & vbNewLine & vbNewLine &
            "1. Gambar QSL adalah file JPG di folder program:" & vbNewLine &
            "    h_nama.JPG untuk kartu horizontal, v_nama.JPG untuk kartu vertical." & vbNewLine &
            "    Pilih gambar di kotak Gambar; Premium Member dapat menambah gambar sendiri." & vbNewLine &
            "2. Warna Judul untuk nama dan alamat Anda, Warna Data untuk data QSO:" & vbNewLine &
            "    Biru, Merah, Hitam, Putih atau Kuning." & vbNewLine &
            "3. Alamat: dicentang, alamat ditulis di atas kartu; tidak, di tengah kartu." & vbNewLine &
            "    Alamat diisi melalui tombol My Address." & vbNewLine &
            "4. Random: setiap kartu memakai gambar yang dipilih secara acak." & vbNewLine &
            "5. Folder: nama folder kartu, dibuat sebagai <callsign>_<folder>." & vbNewLine &
            "6. Cari dulu QSO yang akan dibuat kartunya, lalu klik Create QSL." & vbNewLine &
            "    Satu kartu JPG dibuat untuk setiap QSO di daftar." & vbNewLine &
            "7. Kirim Email: kartu dikirim ke email stasiun menurut QRZ.COM (Online harus aktif)." & vbNewLine &
            "    Email pengirim diatur melalui tombol Email." & vbNewLine &
            "8. Print Label mencetak label QSL untuk QSO di daftar."
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
