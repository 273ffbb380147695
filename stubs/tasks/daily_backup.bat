@echo off
rem daily backup: copies the work folder, then archives it
call .\copy_files.bat
set archiver=.\tools\archive.exe
%archiver% -a backup.zip work
