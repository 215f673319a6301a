-- Stand-in for the syslog server, the separate program that receives syslog messages, writes
-- them to SYSLOG and turns ALARMDEFINITIONS into TRIGGERED_ALARMS. It is not rebuilt here: these
-- sample rows are what it would have written. setup.sh loads them into an empty database.

-- 300 entries over the last day: every severity and facility, four hosts, five processes.
INSERT INTO SYSLOG (FACILITY, SEVERITY, SYSLOG_TIME, SYSLOG_HOST, HEADER_TIME, HEADER_HOST, MSG_TAG, MSG_CONTENT)
SELECT i % 24, i % 8,
       date_trunc('second', now()) - (300 - i) * interval '288 seconds', '127.0.0.1',
       date_trunc('second', now()) - (300 - i) * interval '288 seconds' - interval '1 second',
       (ARRAY['router1', 'web01', 'db01', 'mail01'])[1 + i % 4],
       (ARRAY['sshd', 'kernel', 'cron', 'postfix', 'httpd'])[1 + i % 5],
       'Sample message ' || i || ' from the syslog server stand-in'
FROM generate_series(1, 300) AS i;

-- The storage and temporary tables hold older copies.
INSERT INTO SYSLOG_BACKUP (FACILITY, SEVERITY, SYSLOG_TIME, SYSLOG_HOST, HEADER_TIME, HEADER_HOST, MSG_TAG, MSG_CONTENT)
SELECT FACILITY, SEVERITY, SYSLOG_TIME - interval '30 days', SYSLOG_HOST, HEADER_TIME - interval '30 days',
       HEADER_HOST, MSG_TAG, 'Stored: ' || MSG_CONTENT
FROM SYSLOG ORDER BY ID LIMIT 100;
INSERT INTO SYSLOG_ANALYZE (FACILITY, SEVERITY, SYSLOG_TIME, SYSLOG_HOST, HEADER_TIME, HEADER_HOST, MSG_TAG, MSG_CONTENT)
SELECT FACILITY, SEVERITY, SYSLOG_TIME, SYSLOG_HOST, HEADER_TIME, HEADER_HOST, MSG_TAG, 'Analysed: ' || MSG_CONTENT
FROM SYSLOG ORDER BY ID DESC LIMIT 50;

-- One pop-up alarm rule, and one triggering of it naming the error entries of db01.
INSERT INTO ALARMDEFINITIONS (ACTIVE, DELETED, DEFINITION_NAME, SQL_QUERY, BORDER_VALUE, LARM_INTERVAL, NEXT_RUN_TIME, EMAIL_ADDRESSES, POPUP_ACTIVE)
VALUES (1, 0, 'Errors on db01', 'SELECT * from SYSLOG WHERE SEVERITY <= 3 and HEADER_HOST in (''db01'')', '>0', 60, '1970-01-01', '', 1);
INSERT INTO TRIGGERED_ALARMS (ALARM_DEFINITION_ID, DEFINITION_NAME, TRIGGERED_TIME, LOG_ENTRIES_LIST)
SELECT a.ID, a.DEFINITION_NAME, date_trunc('second', now()),
       (SELECT string_agg(ID::text, ',' ORDER BY ID) FROM SYSLOG WHERE SEVERITY <= 3 AND HEADER_HOST = 'db01')
FROM ALARMDEFINITIONS a WHERE a.DEFINITION_NAME = 'Errors on db01';
