rem removes old logs
del /q logs\*.log
