# Stand-in web sites for stubs/server.py: each module here names its HOSTS and has handle().
