#!/usr/bin/env bash
# Starts the stand-ins and opens the feedback screen logged in as $1 (e.g. 张三, or admin).
set -e
cd "$(dirname "$0")/.."
bash stubs/serve.sh
dotnet build -v q -nologo example
exec mono example/bin/Debug/net48/Example.exe "${1:?usage: example/start.sh USERNAME}"
