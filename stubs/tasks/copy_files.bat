rem copies the work folder
xcopy /s /y work backup\work
call cleanup_logs.bat
