-- A sample network database (after Network.sql): controller 1 on this machine, level 1, with four
-- emergency ballasts on loop A and two on loop B.
INSERT INTO Project VALUES (1, '127.0.0.1', 'Loop A', 'Loop B', 21, 'North', 1);
INSERT INTO DeviceTypes VALUES (1, 'Emergency');
INSERT INTO Devices VALUES (1, 1);
INSERT INTO Points VALUES (1, 'PA00', 'Exit sign', 'Stair 1', -1, 1);
INSERT INTO Points VALUES (2, 'PA01', 'Bulkhead', 'Corridor (east)', -1, 1);
INSERT INTO Points VALUES (3, 'PA02', 'Downlight', 'Lobby', -1, 1);
INSERT INTO Points VALUES (4, 'PA03', 'Exit sign', 'Plant room', -1, 1);
INSERT INTO Points VALUES (65, 'PB00', 'Bulkhead', 'Car park', -1, 1);
INSERT INTO Points VALUES (66, 'PB01', 'Exit sign', 'Fire door', -1, 1);
