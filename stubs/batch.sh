#!/bin/bash
# Stand-in for Windows' cmd.exe running a batch file (batexec.c hands *.bat files here). It reads
# the file as Shift_JIS, with CRLF or LF line ends, and runs the commands that the program's batch
# files hold: echo prints, netsh and arp lines are printed as what they would set (this machine's
# network is not changed), ipconfig /all runs as ip addr, ping H as ping -c 4 H, pause waits for a
# key only when there is a terminal, exit stops.
exec 3<&0
iconv -f CP932 -t UTF-8 "$1" | tr -d '\r' | {
    while IFS= read -r line || [ -n "$line" ]; do
        line="${line#"${line%%[![:space:]]*}"}"
        line="${line#@}"
        quiet=
        if [[ "$line" =~ ^(.*[^[:space:]])[[:space:]]*\>[[:space:]]*nul$ ]]; then
            line="${BASH_REMATCH[1]}"
            quiet=1
        fi
        cmd="${line%% *}"
        args="${line#"$cmd"}"
        args="${args# }"
        case "${cmd,,}" in
        "" | rem | color) ;;
        echo)
            [[ "${args,,}" == off || "${args,,}" == on ]] || echo "$args"
            ;;
        arp)
            echo "arp $args: ARPキャッシュを削除します (スタンドイン: 実行しません)"
            ;;
        netsh)
            if [[ "$args" =~ ^interface\ ip\ (set|add)\ (address|dns)\ \"([^\"]*)\"\ (.*)$ ]]; then
                echo "netsh: アダプタ \"${BASH_REMATCH[3]}\" の ${BASH_REMATCH[2]} を ${BASH_REMATCH[1]}: ${BASH_REMATCH[4]} (スタンドイン: 変更しません)"
            else
                echo "netsh $args (スタンドイン: 変更しません)"
            fi
            ;;
        ipconfig)
            ip addr
            ;;
        ping)
            ping -c 4 $args
            ;;
        pause)
            [ -n "$quiet" ] || echo "続行するには何かキーを押してください . . ."
            if [ -t 3 ]; then read -r -s -n 1 <&3; fi
            ;;
        exit)
            exit 0
            ;;
        *)
            echo "'$cmd' は、スタンドインでは実行できないコマンドです。" >&2
            ;;
        esac
    done
}
